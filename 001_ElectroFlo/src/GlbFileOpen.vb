' Rebuilds a model from a 3.10-layout text database: it creates a fresh model and then fills the
' global EMod section by section. Each section is found by matching an exact header line in the
' array of file lines, and its fields are reached by fixed line offsets from that header. POSI is
' the single cursor that every block moves, so each block's line arithmetic must match the file
' layout exactly. Earlier sections feed later ones: materials, tables, functions and parts must
' exist before walls and boundary conditions name them, section 012's numbered planes reach every
' plane-based condition through TransVal, and the lists of wall and link names let the groups
' section turn numbers into names. Most sections have their own handler that warns and moves on,
' while errors in the walls and in sections without a handler reach the outer handler, which
' reports the last section named in Temp; a topmost form shows progress and LoadingSoDontDraw
' stays True until the Finally block.
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbDefinition.User

Partial Module GlbFile
#Region "Open File"

#Region "V3.10"
    ''' <summary>
    ''' FileName names the source text file and is only read here, despite being ByRef. When
    ''' blnAutoMod is True, resistances are read before the walls with input error checks switched
    ''' off, walls are loaded through repeated PCB regrouping passes instead of a single pass, wall
    ''' temperatures only ever become initial temperatures, and any groups in the file are dropped
    ''' with a warning. When it is False, resistances are read after the ambient radiation section.
    ''' </summary>
    Public Sub Openfile_310(ByRef FileName As String, Optional ByVal blnAutoMod As Boolean = False)
        ' Temp holds a description of the section being read. Sections set it before parsing so
        ' the outer handler's message can point at the last one that did. It is still empty when
        ' the early read-failure message below is shown, so that message ends without a section
        ' name.
        Dim Temp As String = "", tmr As Date = Now
        ' The form is declared outside the Try so both the outer handler and the early
        ' read-failure exit can close it.
        Dim frm As Form = Nothing
        Try
            ' The target name is the input's path and name with ".eflo" appended. It names the new
            ' model, while the text itself is read later from FileName.
            Dim strFileName As String = User.getFilePathAndNameFromFileName(FileName) + ".eflo"
            Try
                ' When an .eflo file of that name already exists, Yes opens the save dialog, and
                ' OK there replaces the target path. No or Cancel keeps the existing name. Any
                ' error in this check is reported through PrintErr and loading continues.
                If IO.File.Exists(strFileName) Then
                    If User.PrintWarn("File < " & strFileName & " > already exists. Would you like to save this version as a different file name?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        MDI3D.SaveFileDialog1.Filter = "ElectroFlo Database (*.eflo)|*.eflo"
                        If MDI3D.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            strFileName = MDI3D.SaveFileDialog1.FileName
                        End If
                    End If
                End If
            Catch ex As Exception
                User.PrintErr(ex, False, "")
            End Try

            Dim lblTxt As System.Windows.Forms.Label = Nothing
            ' The label is the only control added, so it is Controls(0). Every later progress
            ' update writes frm.Controls(0).Text, so adding another control before the label would
            ' redirect those messages.
            frm = New System.Windows.Forms.Form()
            lblTxt = New System.Windows.Forms.Label()
            lblTxt.Width = frm.Width
            lblTxt.Text = "Loading File..."
            frm.Controls.Add(lblTxt)
            frm.Text = "Loading File..." + FileName
            frm.TopMost = True
            frm.Show()
            ' DoEvents lets the form paint before the long synchronous parse blocks the message
            ' loop; each later progress update repeats the call for the same reason.
            User.DoEvents()

            If frm IsNot Nothing Then
                frm.Controls(0).Text = "Loading Model Parameters..."
                User.DoEvents()
            End If

            ' Raised before any model object is created and cleared only in the Finally block.
            ' That block also runs after the early Exit Sub, after the rethrown wall error and
            ' after any error caught by the outer handler.
            LoadingSoDontDraw = True

#Region "Create Model"
            ' The rest of the method reads and writes EMod, never NewMod, so the model prepared by
            ' create_model and create_model_globals is the one the sections below fill in. Changed
            ' is set so the new model counts as modified.
            Dim NewMod As New GlbModelE.EModel
            NewMod.create_model(strFileName, True, False, False, 20, True, 9.81F, 0.0F, 0.0F, -1.0F, False, 0.0F, False, 0.0F, 0.004, 0.000001)
            NewMod.create_model_globals()
            EMod.Changed = True

            Dim S() As String

            Try
                Dim splits As String() = {vbCrLf}
                ' ReadAllLines returns one element per line with line breaks removed, so each
                ' section is located by comparing whole lines, including leading and inner spaces,
                ' through Array.IndexOf. If the read fails, a message is shown, the progress form
                ' closes and the method returns; Finally still resets LoadingSoDontDraw.
                S = System.IO.File.ReadAllLines(FileName)
            Catch ex As Exception
                MsgBox("Error Opening File (Version Mismatch?).  " & Temp)
                If frm IsNot Nothing Then
                    frm.Close()
                End If
                FileClose(1)
                Exit Sub
            End Try

            ' TransVal carries values between sections. It holds the insertion flags from section
            ' 001 (used by extruded blocks and the priority reversal), the numbered planes from
            ' section 012 (used by every plane-based condition) and the ambient temperature lines
            ' from section 013.
            Dim TransVal As New GlbTranslate.Translate
            Dim POSI As Integer

            ' Splitting on spaces and commas with RemoveEmptyEntries collapses padding, so "1.5,
            ' 2" yields two tokens. Names containing spaces are split as well, which is why the
            ' name loops below rebuild them by joining the trailing tokens with "_".
            Dim seperators As String() = New String(1) {" ", ","}

            ' Unlike most later headers, the section 001 header has no leading space, and its
            ' spacing must match exactly. Its first data line is three lines below the header.
            POSI = Array.IndexOf(S, "Section: 001         << Global Parameters >>")
            Temp = "Global Parameters Section (001)."
            POSI = POSI + 3
            ' The first six tokens are taken in fixed order as model temperature, gravity
            ' magnitude, the three gravity components and voltage. Extra tokens are ignored; fewer
            ' than six raise an error that reaches the outer handler.
            Dim tabVar As String() = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
            EMod.ModelVars.Temp = CSng(tabVar(0))
            EMod.ModelVars.grav_mag = CSng(tabVar(1))
            EMod.ModelVars.grav_x = CSng(tabVar(2))
            EMod.ModelVars.grav_y = CSng(tabVar(3))
            EMod.ModelVars.grav_z = CSng(tabVar(4))
            EMod.ModelVars.Voltage = CSng(tabVar(5))

            ' Four lines further on are five byte flags. FrstIns, SecIns and ThrdIns later decide
            ' the starting priority of extruded solids in section R10. InsBak decides whether
            ' those priorities increase and whether all solid priorities are reversed after the
            ' walls.
            POSI = POSI + 4
            tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
            TransVal.FrstIns = CByte(tabVar(0))
            TransVal.SecIns = CByte(tabVar(1))
            TransVal.ThrdIns = CByte(tabVar(2))
            TransVal.InsBak = CByte(tabVar(3))
            TransVal.IPCBFrst = CByte(tabVar(4))

            POSI = POSI + 3
            ' The dimension flag is three lines further on: 1 makes Sw3D False, and every other
            ' value makes it True.
            If CInt(S(POSI)) = 1 Then
                EMod.ModelVars.Sw3D = False
            Else
                EMod.ModelVars.Sw3D = True
            End If

            POSI = POSI + 2
            ' Units are reset to SI before the length unit is picked. Code 0 selects meter, 1
            ' centimeter, 2 millimeter, and any other value, such as 3 or 7, selects inch. The
            ' unit object is looked up by name in EMod.LengthUnits.
            SetToSIUnits()
            Dim LenUnit As Byte = CByte(S(POSI))
            If LenUnit = 0 Then
                EMod.LengthUnit = User.getObjectFromList("Meter", EMod.LengthUnits)
            ElseIf LenUnit = 1 Then
                EMod.LengthUnit = User.getObjectFromList("Centimeter", EMod.LengthUnits)
            ElseIf LenUnit = 2 Then
                EMod.LengthUnit = User.getObjectFromList("Millimeter", EMod.LengthUnits)
            Else
                EMod.LengthUnit = User.getObjectFromList("Inch", EMod.LengthUnits)
            End If

            POSI = POSI + 2
            ' This switch is inverted relative to its neighbours: 0 means transient and any other
            ' value steady. The output section later uses swTransient to decide whether output
            ' time intervals are present.
            If CInt(S(POSI)) = 0 Then
                EMod.ModelVars.swTransient = True
            Else
                EMod.ModelVars.swTransient = False
            End If

            POSI = POSI + 2
            ' A 1 turns radiation on here. Section 020 also forces it on whenever it lists
            ' radiation planes, whatever this line says.
            If CInt(S(POSI)) = 1 Then
                EMod.ModelVars.swRad = True
            Else
                EMod.ModelVars.swRad = False
            End If

            POSI = POSI + 2
            If CInt(S(POSI)) = 1 Then
                EMod.ModelVars.swElect = True
            Else
                EMod.ModelVars.swElect = False
            End If
            ' Besides the model flag, the main window's electrical mode is switched to match, so
            ' the flag must be set before this call.
            If EMod.ModelVars.swElect Then
                MDI3D.ElectricalOn()
            Else
                MDI3D.ElectricalOff()
            End If
#End Region

            'Section 32
            Try
                ' The section 032 header starts with one space. Code 0 gives SwCFD True and
                ' SwFrozen False, 1 gives both False, and 3 gives both True. Any other code,
                ' including 2, leaves both flags unchanged, and a missing or unreadable line only
                ' produces a warning.
                POSI = Array.IndexOf(S, " Section: 032     << Switches >>")
                POSI = POSI + 4
                Select Case CShort(S(POSI))
                    Case Is = 0
                        EMod.ModelVars.SwCFD = True
                        EMod.ModelVars.SwFrozen = False
                    Case Is = 1
                        EMod.ModelVars.SwCFD = False
                        EMod.ModelVars.SwFrozen = False
                    Case Is = 3
                        EMod.ModelVars.SwCFD = True
                        EMod.ModelVars.SwFrozen = True
                End Select
            Catch ex As Exception
                User.PrintWarn("Switches not loaded")
            End Try

            'Section 33
            Try
                ' Start time, end time and interval count share the line four below the header.
                ' When there are intervals, they begin four lines further on, one per line. The
                ' interval list is replaced even when the count is zero, so earlier intervals
                ' never survive a load.
                POSI = Array.IndexOf(S, " Section: 033     << Transient Parameters >>")
                POSI = POSI + 4
                Dim TransPrmIvls As Integer = 0
                tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                EMod.time_start = CDbl(tabVar(0))
                EMod.time_end = CDbl(tabVar(1))
                TransPrmIvls = CInt(tabVar(2))
                EMod.lstTransPrmIvls = New List(Of GlbModelE.EModel.TransPrmIvl)
                If TransPrmIvls > 0 Then
                    POSI = POSI + 4
                    For i As Integer = 1 To TransPrmIvls
                        tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                        Dim TrnstPrmIvl As New GlbModelE.EModel.TransPrmIvl
                        TrnstPrmIvl.t1 = CDbl(tabVar(0))
                        TrnstPrmIvl.t2 = CDbl(tabVar(1))
                        TrnstPrmIvl.Steps = CInt(tabVar(2))
                        ' Each interval's step size is its span divided by its step count; for
                        ' example, 0 to 10 with 50 steps gives 0.2. A step count of zero leaves Dt
                        ' at its default instead of dividing by zero.
                        If TrnstPrmIvl.Steps <> 0 Then
                            TrnstPrmIvl.Dt = (TrnstPrmIvl.t2 - TrnstPrmIvl.t1) / TrnstPrmIvl.Steps
                        End If
                        EMod.lstTransPrmIvls.Add(TrnstPrmIvl)
                        POSI = POSI + 1
                    Next
                End If
            Catch ex As Exception
                User.PrintWarn("Transient Parameters not loaded correctly")
            End Try

            If frm IsNot Nothing Then
                frm.Controls(0).Text = "Loading Material Properties..."
                User.DoEvents()
            End If

#Region "Materials"
            ' Declared outside the Try so section 028 can match emissivities against the number of
            ' materials listed here, even when the materials loop fails partway.
            Dim MaterialNumbers As Integer = 0
            Try
                POSI = Array.IndexOf(S, " Section: 009     << Material Properties >>")
                Temp = "Material Properties Section (009)."
                POSI = POSI + 2
                MaterialNumbers = CInt(S(POSI))

                For i As Integer = 1 To MaterialNumbers
                    Dim MatName As String, orthoSW As String, MatTp As String
                    Dim rho, elecRho, alpha, tRef As String
                    Dim matComment As String = ""
                    Dim perm As String = "0"
                    Dim MatKs As String = ""
                    Dim matColorName As String = ""
                    Dim emis As String = ".7"
                    ' Each material starts four lines further on. Its layout is: a header line,
                    ' then three lines down the coefficient line, then two lines down rho, then
                    ' two more lines, then one row per temperature-dependent value.
                    POSI = POSI + 4
                    ' Token 0 of the material header is skipped. Token 1 is the orthotropic
                    ' switch, 2 the material type, 3 the number of temperature-dependent rows, and
                    ' 4 onward the name. Extra name tokens are joined with underscores, so "Copper
                    ' Alloy" becomes "Copper_Alloy".
                    tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                    orthoSW = tabVar(1)
                    MatTp = tabVar(2)
                    Dim numTempDepVars As Integer = CInt(tabVar(3))
                    MatName = tabVar(4)
                    For t As Integer = 5 To tabVar.Length - 1
                        If tabVar(t) <> "" Then ' occurred in v3.12
                            MatName += "_" + tabVar(t)
                        End If
                    Next

                    ' The coefficient line holds elecRho, alpha and tRef as text, and rho sits
                    ' alone two lines below. All four reach create_material as strings without
                    ' conversion.
                    POSI = POSI + 3
                    tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                    elecRho = tabVar(0)
                    alpha = tabVar(1)
                    tRef = tabVar(2)
                    POSI = POSI + 2
                    rho = S(POSI)
                    ' After this step, the row loop advances before each read, so the first
                    ' temperature row is three lines below the rho line. After the loop, POSI
                    ' rests on the last row, and the next material's +4 is counted from there.
                    POSI = POSI + 2

                    ' One TempDepProp is reused for all rows because only its formatted values are
                    ' kept, appended to MatKs.
                    Dim TDP As New GlbMat.TempDepProp
                    For p As Integer = 1 To numTempDepVars
                        POSI = POSI + 1
                        tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                        ' Row temperatures are converted from Kelvin to Celsius, so 300 becomes
                        ' 26.85. Each row becomes a bracketed group "[T Cp Kx Ky Kz]", and groups
                        ' are concatenated without separators, for example "[26.85 385 400 400
                        ' 400][76.85 390 395 395 395]".
                        TDP.Temp = CDbl(tabVar(0)) - 273.15
                        TDP.Cp = CDbl(tabVar(1))
                        TDP.Kx = CDbl(tabVar(2))
                        TDP.Ky = CDbl(tabVar(3))
                        TDP.Kz = CDbl(tabVar(4))

                        MatKs += "[" & TDP.Temp & " " & TDP.Cp & " " & TDP.Kx & " " & TDP.Ky & " " & TDP.Kz & "]"

                    Next

                    Dim Material As New GlbMat.MaterialE
                    Try
                        ' An ArgumentException from create_material triggers one retry, with a
                        ' numeric suffix from getNextNameIndex over Materials_Model. Any other
                        ' exception, or a second failure, ends the whole materials loop through
                        ' the surrounding handler with a warning, so the remaining materials are
                        ' not loaded.
                        Material.create_material(MatName, orthoSW, MatTp, rho, elecRho, alpha, tRef, matComment, perm, MatKs, matColorName, emis, False)
                    Catch ex As ArgumentException
                        MatName += "_" + CStr(User.getNextNameIndex(MatName + "_", EMod.Materials_Model))
                        Material.create_material(MatName, orthoSW, MatTp, rho, elecRho, alpha, tRef, matComment, perm, MatKs, matColorName, emis, False)
                    End Try

                Next
            Catch ex As Exception
                User.PrintWarn("Materials not loaded correctly. " & ex.Message)
            End Try
#End Region

#Region "old planes"
            Dim nump As Integer
            ' Section 012 has no local handler, so a bad value here aborts the load through the
            ' outer handler, whose message then names this section from Temp. The count is three
            ' lines below the header, and the rows start three lines after it, one per line.
            POSI = Array.IndexOf(S, " Section: 012     << Planes & BC's >>")
            Temp = "Planes & BC's Section (012)."
            POSI = POSI + 3
            nump = CInt(S(POSI))
            If nump > 0 Then
                POSI = POSI + 2
                For K As Integer = 1 To nump
                    Dim Plane(5) As Double

                    POSI = POSI + 1
                    ' Token 0 is skipped, and the next six values are stored as read. Readers
                    ' below treat them as index 0 x-min, 1 z-min, 2 x-max, 3 z-max, 4 y-min and 5
                    ' y-max, and refer to planes by 1-based number through BCPlanes(n - 1), so
                    ' this list must keep file order.
                    tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                    Plane(0) = CDbl(tabVar(1))
                    Plane(1) = CDbl(tabVar(2))
                    Plane(2) = CDbl(tabVar(3))
                    Plane(3) = CDbl(tabVar(4))
                    Plane(4) = CDbl(tabVar(5))
                    Plane(5) = CDbl(tabVar(6))

                    TransVal.BCPlanes.Add(Plane)
                Next
            End If
#End Region

            If frm IsNot Nothing Then
                frm.Controls(0).Text = "Loading Tables/Functions..."
                User.DoEvents()
            End If

#Region "table & function"
            Try
                ' The first table header is three lines after the count. Each later header is four
                ' lines after the previous table's last row, because of the extra step taken after
                ' each table's rows.
                POSI = Array.IndexOf(S, " Section: 024     << Tables >>")
                Temp = "Tables Section (024)."
                POSI = POSI + 3
                Dim NoLupTable As Integer = CInt(S(POSI))
                For i As Integer = 1 To NoLupTable
                    Dim tempTbl As New GlbBC.VarTable

                    POSI = POSI + 3
                    tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                    tempTbl.StepFunction = False
                    ' The code picks the independent variables. Codes 1, 2 and 3 give X, Y and Z
                    ' alone; 12 and 13 give X with IV2 1 or 2; 23 gives Y with IV2 2; 4 gives
                    ' Time; 5 gives Temp; and 6 gives Time as a step function. Codes 7 to 11 and
                    ' any unlisted code leave IV1 and IV2 at the new table's defaults.
                    Select Case CInt(tabVar(0))
                        Case 1
                            tempTbl.IV1 = GlbBC.VarTable.TableEnum.X
                            tempTbl.IV2 = 0
                        Case 12
                            tempTbl.IV1 = GlbBC.VarTable.TableEnum.X
                            tempTbl.IV2 = 1
                        Case 13
                            tempTbl.IV1 = GlbBC.VarTable.TableEnum.X
                            tempTbl.IV2 = 2
                        Case 2
                            tempTbl.IV1 = GlbBC.VarTable.TableEnum.Y
                            tempTbl.IV2 = 0
                        Case 23
                            tempTbl.IV1 = GlbBC.VarTable.TableEnum.Y
                            tempTbl.IV2 = 2
                        Case 3
                            tempTbl.IV1 = GlbBC.VarTable.TableEnum.Z
                            tempTbl.IV2 = 0
                        Case 4
                            tempTbl.IV1 = GlbBC.VarTable.TableEnum.Time
                            tempTbl.IV2 = 0
                        Case 5
                            tempTbl.IV1 = GlbBC.VarTable.TableEnum.Temp
                            tempTbl.IV2 = 0
                        Case 6
                            tempTbl.IV1 = GlbBC.VarTable.TableEnum.Time
                            tempTbl.IV2 = 0
                            tempTbl.StepFunction = True
                        Case 7
                        Case Is = 8
                        Case Is = 9
                        Case Is = 10
                        Case Is = 11
                    End Select
                    ' Token 1 is the periodic flag and token 2 the number of rows; tokens 3 onward
                    ' form the name.
                    tempTbl.Periodic = CByte(tabVar(1))
                    Dim VarCnt As Integer = CInt(tabVar(2))
                    Dim tblNm As String = ""
                    ' Name tokens are joined with a trailing "_", passed through forceValidName,
                    ' then stripped of trailing blanks and underscores. For example, "Fan" "Curve"
                    ' gives "Fan_Curve_" and then "Fan_Curve". Function, part, wall, link and
                    ' sensor names are rebuilt the same way.
                    For p As Integer = 3 To tabVar.Length - 1
                        tblNm += tabVar(p) + "_"
                    Next
                    tblNm = User.forceValidName(tblNm)
                    User.TrimBlankSpaceFromEnd(tblNm)
                    tblNm = tblNm.TrimEnd("_")
                    tempTbl.Name = tblNm

                    For k As Integer = 1 To VarCnt
                        Dim tblProp As New GlbBC.TableEProp
                        POSI = POSI + 1
                        tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                        tblProp.IV1 = CSng(tabVar(0))
                        ' Tables with IV2 set, and step functions, carry three values per row; all
                        ' others carry two. For example, "0 25 1.5" in such a table gives IV1 0,
                        ' IV2 25 and Value 1.5, while "0 1.5" in a one-variable table gives IV1 0
                        ' and Value 1.5.
                        If tempTbl.IV2 <> 0 OrElse tempTbl.StepFunction Then
                            tblProp.IV2 = CSng(tabVar(1))
                            tblProp.Value = CSng(tabVar(2))
                        Else
                            tblProp.Value = CSng(tabVar(1))
                        End If
                        tempTbl.TableProps.Add(tblProp)
                    Next
                    POSI = POSI + 1
                    EMod.Tables.Add(tempTbl)
                Next
            Catch ex As Exception
                User.PrintWarn("Tables not loaded correctly. " & ex.Message)
            End Try

            ' The functions section may be labelled "R25" instead of "025"; the second spelling is
            ' tried only when the first is absent. The section has no local handler, so an error
            ' here aborts the load through the outer handler.
            POSI = Array.IndexOf(S, " Section: 025     << Functions >>")
            If POSI = -1 Then
                POSI = Array.IndexOf(S, " Section: R25     << Functions >>")
            End If
            Temp = "Functions Section (025)."
            POSI = POSI + 3
            Dim NoLupFunt As Integer = CInt(S(POSI))
            ' The first function header is three lines below the count. Each header is read at the
            ' current line and its rows after stepping forward, so after the rows POSI sits on the
            ' last row and +4 lands on the next header.
            POSI = POSI + 3
            For i As Integer = 1 To NoLupFunt
                Dim tempFun As New GlbBC.VarFunct
                tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                ' IndVar and Type are stored zero-based, so a file value of 1 becomes 0. Tokens 5
                ' to 10 are ThermOn, TLow, THigh, X, Y and Z, and the name starts at token 11.
                tempFun.IndVar = CInt(tabVar(0)) - 1
                tempFun.Periodic = CByte(tabVar(1))
                tempFun.Inverse = CByte(tabVar(2))
                Dim FuncProps As Integer = CInt(tabVar(3))
                tempFun.Type = CByte(tabVar(4)) - 1
                tempFun.ThermOn = CByte(tabVar(5))
                tempFun.TLow = CSng(tabVar(6))
                tempFun.THigh = CSng(tabVar(7))
                tempFun.X = CSng(tabVar(8))
                tempFun.Y = CSng(tabVar(9))
                tempFun.Z = CSng(tabVar(10))
                Dim fnNm As String = ""
                For p As Integer = 11 To tabVar.Length - 1
                    fnNm += tabVar(p) + "_"
                Next
                fnNm = User.forceValidName(fnNm)
                User.TrimBlankSpaceFromEnd(fnNm)
                fnNm = fnNm.TrimEnd("_")
                tempFun.Name = fnNm
                For K As Integer = 1 To FuncProps
                    Dim funcProp As New GlbBC.FunctProp
                    POSI = POSI + 1
                    tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                    funcProp.IV1 = CSng(tabVar(0))
                    funcProp.IV2 = CSng(tabVar(1))
                    Dim inc As Integer = 3
                    ' Rows with fewer than eight tokens carry no IV0: IV0 is set to 0, and the
                    ' five coefficients start at token 2. Longer rows hold IV0 in token 2 and
                    ' coefficients from token 3. For example, "0 100 1 2 3 4 5" sets C0 to 1, and
                    ' "0 100 9 1 2 3 4 5" sets IV0 to 9 and C0 to 1.
                    If tabVar.Length < 8 Then
                        inc = 2
                        funcProp.IV0 = 0.0!
                    Else
                        funcProp.IV0 = CSng(tabVar(2))
                    End If
                    funcProp.C0 = CSng(tabVar(inc))
                    funcProp.C1 = CSng(tabVar(inc + 1))
                    funcProp.C2 = CSng(tabVar(inc + 2))
                    funcProp.C3 = CSng(tabVar(inc + 3))
                    funcProp.C4 = CSng(tabVar(inc + 4))
                    tempFun.FunctProps.Add(funcProp)
                Next
                POSI = POSI + 4
                EMod.Functions.Add(tempFun)
            Next
#End Region

            'Section 042
#Region "Assembly"
            ' Section 042 has no local handler. The count is three lines below the header, the
            ' first part row three lines below that, and rows are two lines apart.
            POSI = Array.IndexOf(S, " Section: 042     << Assemblies >>")
            Temp = "Assemblies Section (042)."
            POSI = POSI + 3
            Dim numAssemblies As Integer = CInt(S(POSI))
            POSI = POSI + 3
            ' Parts are checked against, and added to, the assembly named "Model", which must
            ' already exist in the new model.
            Dim ModAssembly As GlbAssembly.Assembly = User.getObjectFromList("Model", EMod.Assemblies)
            For i As Integer = 1 To numAssemblies
                Dim AddPart As New GlbAssembly.PaRtE
                tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                Dim PaRtName As String = ""
                ' Token 0 is skipped; the remaining tokens form the part name.
                For i2 As Integer = 1 To tabVar.Length - 1
                    PaRtName += tabVar(i2) + "_"
                Next
                PaRtName = User.forceValidName(PaRtName)
                User.TrimBlankSpaceFromEnd(PaRtName)
                PaRtName = PaRtName.TrimEnd("_")

                Dim nextNm As String = PaRtName
                Dim nextNmCnt As Integer = 1

                ' A clash with an existing part appends _1, _2 and so on until the name is free.
                ' For example, "Board" gives "Board_1", or "Board_2" if that is taken too.
                While User.ObjectExistsInList(nextNm, ModAssembly.PaRts)
                    nextNm = PaRtName + "_" + CStr(nextNmCnt)
                    nextNmCnt += 1
                End While
                ' Part order matters beyond this loop. Walls (token 18) and links (token 11)
                ' choose their part by zero-based index into EMod.Assemblies(0).PaRts, and fall
                ' back to "Default" when the index is past the end.
                AddPart.create_part(nextNm, "Model", "")
                POSI = POSI + 2
            Next
#End Region

#Region "Resistances"
            ' In auto-model mode, resistances are read here, before any wall exists, with
            ' errorCheckInput switched off for the call. Otherwise the same reader runs later,
            ' after the ambient radiation section.
            If blnAutoMod Then
                User.errorCheckInput = False
                OpenFile_310_Resistances(S)
                User.errorCheckInput = True
            End If
#End Region

            'Section R02
            If frm IsNot Nothing Then
                frm.Controls(0).Text = "Loading Walls..."
                User.DoEvents()
            End If
            ' Collects each created wall's final name in creation order. The groups section maps
            ' its 1-based wall numbers through this list, so the list order must match the order
            ' in which walls are created.
            Dim lstPCBValues As New List(Of String)
#Region "Wall Parameters"
            Try
                ' The R02 header is tried first, and the 002 header only when R02 is missing. Both
                ' tests treat a header at index 0 as missing, and the wall block is then skipped.
                POSI = Array.IndexOf(S, "Section: R02         << Wall Parameters >>")
                Temp = "Wall Parameters Section (R02)."
                If POSI < 1 Then
                    POSI = Array.IndexOf(S, "Section: 002         << Wall Parameters >>")
                    Temp = "Wall Parameters Section (002)."
                End If
                If POSI > 0 Then
                    Dim X, Y, Z As Integer
                    POSI = POSI + 2
                    ' The wall count is two lines below the header, and the first wall data line
                    ' three lines further on. tmppos keeps that first line so each auto-model pass
                    ' can rewind to it.
                    Dim lupWdNm As Integer = CInt(S(POSI))
                    POSI = POSI + 3

                    Dim tmppos As Integer = POSI
                    If Not blnAutoMod Then
                        ' Each wall occupies its data line, an include line two lines below, and,
                        ' with a function list, the block described inside. POSI then moves one
                        ' line on, so a wall without functions takes three lines.
                        For i As Integer = 1 To lupWdNm
                            Dim MtrStrName As String, WallName As String
                            Dim X1, X2, Y1, Y2, Z1, Z2 As Double
                            Dim walType, incVar, heatGen As Boolean
                            Dim cuboid As New GlbGeom.Cuboid
                            If i Mod 100 = 0 Then
                                If frm IsNot Nothing Then
                                    frm.Controls(0).Text = "Loading Walls...Read first " & i & " walls of " & lupWdNm & "..."
                                    User.DoEvents()
                                End If
                            End If

                            ' Tokens 1 to 6 are X1, Y1, Z1, X2, Y2, Z2; 7 the material number; 8
                            ' the wall type; 9 the wall temperature; 10 srvNum; 11 the heat value;
                            ' 12 to 14 three integers; 15 the heat generation flag; 16 the
                            ' function-list flag; 17 totVolSW; 18 the part index; and 19 onward
                            ' the name. At least twenty tokens are needed.
                            tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                            X1 = CDbl(tabVar(1))
                            Y1 = CDbl(tabVar(2))
                            Z1 = CDbl(tabVar(3))
                            X2 = CDbl(tabVar(4))
                            Y2 = CDbl(tabVar(5))
                            Z2 = CDbl(tabVar(6))
                            ' Material No is this solids position in the database List(Of ) Materials_Model.
                            MtrStrName = getMatNameFrom31id(CInt(tabVar(7)))
                            ' A wall type code of 1 sets walType False; every other code sets it
                            ' True.
                            If CInt(tabVar(8)) = 1 Then
                                walType = False
                            Else
                                walType = True
                            End If
                            Dim srvNum, lnkAr1, totVolSW, lnkAr2 As Integer
                            Dim wallTemp As Single = CSng(tabVar(9))
                            srvNum = CInt(tabVar(10))
                            Dim heatValue As Single = CSng(tabVar(11))
                            X = CInt(tabVar(12))
                            Y = CInt(tabVar(13))
                            Z = CInt(tabVar(14))
                            If CInt(tabVar(15)) = 1 Then
                                heatGen = True
                            Else
                                heatGen = False
                            End If
                            lnkAr1 = CInt(tabVar(16))
                            totVolSW = CInt(tabVar(17))
                            lnkAr2 = CInt(tabVar(18))
                            WallName = ""
                            For a As Integer = 19 To tabVar.Length - 1
                                WallName += tabVar(a) + "_"
                            Next
                            WallName = User.forceValidName(WallName)
                            User.TrimBlankSpaceFromEnd(WallName)
                            WallName = WallName.TrimEnd("_")
                            POSI = POSI + 2
                            ' On the include line, 1 excludes the wall (incVar False), and every
                            ' other value includes it.
                            If CInt(S(POSI)) = 1 Then
                                incVar = False
                            Else
                                incVar = True
                            End If
                            Dim coName As String = "Default"
                            ' The part index is zero-based into the first assembly's parts; an
                            ' index at or past the end keeps "Default".
                            If lnkAr2 < EMod.Assemblies(0).PaRts.Count Then
                                coName = EMod.Assemblies(0).PaRts(lnkAr2).Name
                            End If
                            Try
                                ' A name already in EMod.Solids is forced into the catch, so it is
                                ' handled like a clash raised by create_cuboid. A numeric suffix
                                ' from getNextNameIndex over the solids is appended and the call
                                ' is retried once; for example, "Chip" becomes "Chip_" plus that
                                ' index. A second failure is not caught here and aborts the walls.
                                If User.ObjectExistsInList(WallName, EMod.Solids) Then
                                    Throw New ArgumentException
                                End If
                                cuboid.create_cuboid(WallName, "Global", MtrStrName, "0", X1, X2, Y1, Y2, Z1, Z2, walType, heatGen, "", "Model", coName, "", incVar, "False", "0", "0")
                            Catch ex As ArgumentException
                                WallName += "_" + CStr(User.getNextNameIndex(WallName + "_", EMod.Solids))
                                cuboid.create_cuboid(WallName, "Global", MtrStrName, "0", X1, X2, Y1, Y2, Z1, Z2, walType, heatGen, "", "Model", coName, "", incVar, "False", "0", "0")
                            End Try

                            ' The final, possibly suffixed, name is recorded so group numbers
                            ' resolve to it.
                            lstPCBValues.Add(WallName)

                            ' A heated volume named after the cuboid plus "_Power" is created when
                            ' the wall has a function list or a positive heat value; a wall with
                            ' heat 0 and no list gets none. Without a list, totVolSW is forced to
                            ' 0, whatever token 17 held.
                            If lnkAr1 = 1 Or heatValue > 0 Then
                                Dim powerVolName As String = cuboid.Name + "_Power"
                                Dim dataSW As String = "0"
                                Dim heatFnctNames As String = ""
                                Dim coaltempVar As New BCHeatedVolume.HeatedVolume
                                dataSW = "0"
                                If lnkAr1 = 1 Then
                                    dataSW = "1"
                                    ' With a function list, the total-or-volumetric switch is three
                                    ' lines down, the name count is three lines further, and one
                                    ' name per line follows after two more lines.
                                    POSI += 3
                                    ' The switch read here replaces token 17's value. Function
                                    ' names are trimmed, passed through forceValidName and joined
                                    ' with single spaces, so lines " fnA" and "fnB " give "fnA
                                    ' fnB" once the trailing space is removed.
                                    totVolSW = CInt(S(POSI))
                                    POSI += 3
                                    Dim fcount As Integer = CInt(S(POSI))
                                    POSI = POSI + 2
                                    For f As Integer = 1 To fcount
                                        POSI += 1
                                        Dim heatFnctName As String = S(POSI)
                                        heatFnctName = heatFnctName.Trim
                                        heatFnctName = User.forceValidName(heatFnctName)
                                        heatFnctNames += heatFnctName & " "
                                    Next
                                    User.TrimBlankSpaceFromEnd(heatFnctNames)
                                Else
                                    totVolSW = 0
                                End If
                                Dim hvol As BCHeatedVolume.HeatedVolume
                                hvol = New BCHeatedVolume.HeatedVolume
                                hvol.create_HeatedVolume(powerVolName, "0", "0", "0", "0", "0", "0", "0", cuboid.Name, dataSW, heatFnctNames, incVar, heatValue, totVolSW, "False", "False")
                            End If

                            ' Temperature is applied only when the wall differs from the model
                            ' temperature by more than 0.1, or when srvNum is 1. With a model
                            ' temperature of 25, a wall at 40 with srvNum 0 sets strInitTemp 40 on
                            ' component 0, and a wall at 25.05 sets nothing. Any srvNum 1 wall
                            ' gets a temperature condition named wall name + "Temp_" + the next
                            ' free index.
                            If Math.Abs(wallTemp - EMod.ModelVars.Temp) > 0.1 Or srvNum = 1 Then
                                Dim tempVar As New BCTemp.Temperature
                                Dim swTmp As Boolean = False
                                If srvNum = 1 Then
                                    swTmp = True
                                Else
                                    swTmp = False
                                End If
                                If swTmp Then
                                    tempVar.create_temperature(WallName & "Temp_" & CStr(User.getNextNameIndexDict(WallName & "Temp_", EMod.BCTemperatures)), "0", "0", "0", "0", "0", "0", "0", WallName, "0", "", incVar, CStr(wallTemp), "", "0", CStr(2), "0", "0", "")
                                Else
                                    cuboid.Components(0).strInitTemp = wallTemp
                                End If
                            End If

                            ' Steps from the include line, or from the last function name, to the
                            ' next wall's data line.
                            POSI = POSI + 1
                        Next
                    Else
                        ' Auto-model walls are read in repeated passes over the same lines. While
                        ' lupConsistentAllPCB is False, pass n creates only walls whose first name
                        ' token starts with "PCB" followed by n, and steps over the rest. After a
                        ' pass that found some, their blocks are split and regrouped into solids
                        ' named PCBn_group. Once a pass numbered 10 or higher finds none, all
                        ' solids are included again and one final pass creates every wall not
                        ' starting with "PCB". With PCB1 and PCB2 walls only, passes 1 and 2
                        ' regroup, passes 3 to 10 find nothing, and pass 11 is the final one.
                        Dim nextpcb As Boolean = False
                        Dim lupConsistentAllPCB As Boolean = False
                        Dim lupDone As Boolean = False
                        Dim lupPCBCount As Integer = 1
                        Dim X1, X2, Y1, Y2, Z1, Z2 As Double
                        Dim walType, incVar, heatGen As Boolean
                        Dim srvNum, lnkAr2 As Integer
                        Dim wallTemp As Single
                        Do
                            nextpcb = False
                            Dim WallName As String = "", MtrStrName As String = ""
                            For i As Integer = 1 To lupWdNm
                                WallName = "" : MtrStrName = ""
                                Dim cuboid As New GlbGeom.Cuboid
                                Dim lnkAr1, totVolSW As Integer
                                Dim heatValue As Single
                                ' Every hundredth wall updates the progress text, naming the PCB
                                ' number while the PCB passes run.
                                If i Mod 100 = 0 Then
                                    Dim ldng As String = ""
                                    If blnAutoMod AndAlso lupConsistentAllPCB = False Then
                                        ldng = "Loading PCB" & CStr(lupPCBCount)
                                    Else
                                        ldng = "Loading Walls"
                                    End If
                                    If frm IsNot Nothing Then
                                        frm.Controls(0).Text = ldng & "...Read first " & i & " walls of " & lupWdNm & "..."
                                        User.DoEvents()
                                    End If
                                End If

                                tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                                Dim NotPCBfirst As Boolean = False

                                ' The test is a prefix match, so in pass 1 a wall named "PCB12_x"
                                ' also matches "PCB1". In the final pass, every name starting with
                                ' "PCB" is skipped.
                                If blnAutoMod Then
                                    If lupConsistentAllPCB = False Then
                                        If tabVar(19).StartsWith("PCB" & CStr(lupPCBCount)) Then
                                            nextpcb = True
                                        Else
                                            NotPCBfirst = True
                                        End If
                                    ElseIf tabVar(19).StartsWith("PCB") Then
                                        NotPCBfirst = True
                                    End If
                                End If

                                If Not NotPCBfirst Then
                                    X1 = CDbl(tabVar(1))
                                    Y1 = CDbl(tabVar(2))
                                    Z1 = CDbl(tabVar(3))
                                    X2 = CDbl(tabVar(4))
                                    Y2 = CDbl(tabVar(5))
                                    Z2 = CDbl(tabVar(6))
                                    ' Material No is this solids position in the database List(Of ) Materials_Model.
                                    MtrStrName = getMatNameFrom31id(CInt(tabVar(7)))
                                    If CInt(tabVar(8)) = 1 Then
                                        walType = False
                                    Else
                                        walType = True
                                    End If
                                    wallTemp = CSng(tabVar(9))
                                    srvNum = CInt(tabVar(10))
                                    heatValue = CSng(tabVar(11))
                                    X = CInt(tabVar(12))
                                    Y = CInt(tabVar(13))
                                    Z = CInt(tabVar(14))
                                    If CInt(tabVar(15)) = 1 Then
                                        heatGen = True
                                    Else
                                        heatGen = False
                                    End If
                                    lnkAr1 = CInt(tabVar(16))
                                    totVolSW = CInt(tabVar(17))
                                    lnkAr2 = CInt(tabVar(18))
                                    WallName = ""
                                    For a As Integer = 19 To tabVar.Length - 1
                                        WallName += tabVar(a) + "_"
                                    Next
                                    WallName = User.forceValidName(WallName)
                                    User.TrimBlankSpaceFromEnd(WallName)
                                    WallName = WallName.TrimEnd("_")
                                Else
                                    ' A skipped wall still reads its heat value and function flag,
                                    ' so its function-list block is stepped over with the same
                                    ' cursor moves as for a created wall, keeping the next wall
                                    ' line aligned.
                                    heatValue = CSng(tabVar(11))
                                    lnkAr1 = CInt(tabVar(16))
                                End If
                                POSI = POSI + 2
                                If Not NotPCBfirst Then
                                    If CInt(S(POSI)) = 1 Then
                                        incVar = False
                                    Else
                                        incVar = True
                                    End If
                                    Dim coName As String = "Default"
                                    If lnkAr2 < EMod.Assemblies(0).PaRts.Count Then
                                        coName = EMod.Assemblies(0).PaRts(lnkAr2).Name
                                    End If
                                    Try
                                        If User.ObjectExistsInList(WallName, EMod.Solids) Then
                                            Throw New ArgumentException
                                        End If
                                        cuboid.create_cuboid(WallName, "Global", MtrStrName, "0", X1, X2, Y1, Y2, Z1, Z2, walType, heatGen, "", "Model", coName, "", incVar, "False", "0", "0")
                                    Catch ex As ArgumentException
                                        WallName += "_" + CStr(User.getNextNameIndex(WallName + "_", EMod.Solids))
                                        cuboid.create_cuboid(WallName, "Global", MtrStrName, "0", X1, X2, Y1, Y2, Z1, Z2, walType, heatGen, "", "Model", coName, "", incVar, "False", "0", "0")
                                    End Try
                                    lstPCBValues.Add(WallName)
                                End If
                                If lnkAr1 = 1 Or heatValue > 0 Then
                                    Dim powerVolName As String = cuboid.Name + "_Power"
                                    Dim dataSW As String = "0"
                                    Dim heatFnctNames As String = ""
                                    Dim coaltempVar As New BCHeatedVolume.HeatedVolume
                                    dataSW = "0"
                                    If lnkAr1 = 1 Then
                                        dataSW = "1"
                                        POSI += 3
                                        totVolSW = CInt(S(POSI))
                                        POSI += 3
                                        Dim fcount As Integer = CInt(S(POSI))
                                        POSI = POSI + 2
                                        For f As Integer = 1 To fcount
                                            POSI += 1
                                            Dim heatFnctName As String = S(POSI)
                                            heatFnctName = heatFnctName.Trim
                                            heatFnctName = User.forceValidName(heatFnctName)
                                            heatFnctNames += heatFnctName & " "
                                        Next
                                        User.TrimBlankSpaceFromEnd(heatFnctNames)
                                    Else
                                        totVolSW = 0
                                    End If
                                    ' The heated volume is created only for walls built in this
                                    ' pass; for a skipped wall, the block was read only to move
                                    ' POSI.
                                    If Not NotPCBfirst Then
                                        Dim hvol As BCHeatedVolume.HeatedVolume
                                        hvol = New BCHeatedVolume.HeatedVolume
                                        hvol.create_HeatedVolume(powerVolName, "0", "0", "0", "0", "0", "0", "0", cuboid.Name, dataSW, heatFnctNames, incVar, heatValue, totVolSW, "False", "False")
                                    End If
                                End If

                                ' Unlike the single-pass branch, a wall with srvNum 1 gets only an
                                ' initial temperature here, never a temperature boundary
                                ' condition.
                                If Not NotPCBfirst AndAlso (Math.Abs(wallTemp - EMod.ModelVars.Temp) > 0.1 Or srvNum = 1) Then
                                    cuboid.Components(0).strInitTemp = wallTemp
                                End If

                                POSI = POSI + 1
                            Next
                            If blnAutoMod Then
                                If lupConsistentAllPCB Then
                                    lupDone = True
                                Else
                                    If nextpcb Then
                                        If frm IsNot Nothing Then
                                            frm.Controls(0).Text = "Rearranging PCB" & CStr(lupPCBCount) & " solids..."
                                            User.DoEvents()
                                        End If

                                        ' The warning lists every solid in the model, not only
                                        ' those of the current PCB number, separated by ", ".
                                        Dim pcbsFound As String = ""
                                        For Each sld As GlbGeom.Solid In EMod.Solids
                                            pcbsFound += sld.Name & ", "
                                        Next
                                        User.PrintWarn("PCB" & CStr(lupPCBCount) & "s Found: " & pcbsFound)

                                        'rearrange all solids for the previous pcb#
                                        InitializeTabForm(FormEnum.CndPost, TabFrmCndPost)
                                        ' The connection form is initialized and its electrical
                                        ' connections loaded; its CondGrid, lstGrpNums and
                                        ' getCndBlks results are what the regrouping below works
                                        ' on.
                                        frmCndPost.LoadElectricalConnection(False, True)

                                        If 1 Then
                                            Dim lstCndBlkNames As New List(Of String)
                                            Dim lstCndBlkGroupNums As New List(Of Integer)

                                            frmCndPost.setLstGrpNums()
                                            ' getCndBlks fills two parallel lists, one block name
                                            ' and one group number per entry. The move loop below
                                            ' relies on lstCndBlkGroupNums(i) belonging to
                                            ' lstCndBlkNames(i).
                                            frmCndPost.getCndBlks(lstCndBlkNames, lstCndBlkGroupNums, frmCndPost.lstGrpNums)

                                            Dim lstnewcndblks As New List(Of GlbBlk.Block)

                                            For Each nme As String In lstCndBlkNames
                                                Dim nw As Boolean = False
                                                Dim blk As GlbBlk.Block = User.GetBlockFromName(nme)
                                                ' Key indices give the block's cell range, and
                                                ' subtracting 1 from each upper index makes the
                                                ' range cover cells only. For example, a block
                                                ' between x key points 2 and 5 covers cells 2, 3 and
                                                ' 4.
                                                Dim ix1 As Integer = blk.getX1KeyIndex
                                                Dim ix2 As Integer = blk.getX2KeyIndex - 1
                                                Dim iy1 As Integer = blk.getY1KeyIndex
                                                Dim iy2 As Integer = blk.getY2KeyIndex - 1
                                                Dim iz1 As Integer = blk.getZ1KeyIndex
                                                Dim iz2 As Integer = blk.getZ2KeyIndex - 1
                                                Dim tx, ty, tz, sb As Integer
                                                Dim nochng As Boolean, nochng2 As Boolean

                                                ' Each block is split into boxes of cells sharing
                                                ' one CondGrid value. From the first nonzero cell,
                                                ' the box grows along x while values match, then
                                                ' along y while whole x-rows match, then along z
                                                ' while whole x-y slabs match. Cells taken are set
                                                ' to 0 so later scans skip them. For example, a
                                                ' 4x2x1 run of value 3 starting at cell (0,0,0) ends
                                                ' with tx 3, ty 1 and tz 0.
                                                For iz As Integer = iz1 To iz2
                                                    For iy As Integer = iy1 To iy2
                                                        For ix As Integer = ix1 To ix2
                                                            'first condition
                                                            If frmCndPost.CondGrid(ix, iy, iz) Then
                                                                'keep track of initial point.
                                                                tx = ix : ty = iy : tz = iz
                                                                ' sb is the starting cell's value. Only cells
                                                                ' holding that same value join the box, so different
                                                                ' values inside one block end up in separate boxes.
                                                                sb = frmCndPost.CondGrid(ix, iy, iz)

                                                                ' Zeroing marks the cell as taken. CondGrid is
                                                                ' changed in place, which is why the connections are
                                                                ' loaded again once all blocks are split.
                                                                frmCndPost.CondGrid(ix, iy, iz) = 0 'set part of block to 0.
                                                                'iterrating x.
                                                                For nextx As Integer = ix + 1 To ix2
                                                                    If frmCndPost.CondGrid(nextx, iy, iz) <> sb Then
                                                                        Exit For
                                                                    Else
                                                                        tx = nextx
                                                                        frmCndPost.CondGrid(nextx, iy, iz) = 0
                                                                    End If
                                                                Next

                                                                'iterrating y.
                                                                nochng = False
                                                                For nexty As Integer = iy + 1 To iy2
                                                                    For ixy As Integer = ix To tx 'current x value
                                                                        If frmCndPost.CondGrid(ixy, nexty, iz) <> sb Then
                                                                            nochng = True
                                                                            Exit For
                                                                        End If
                                                                    Next
                                                                    If nochng Then
                                                                        Exit For
                                                                    Else
                                                                        ty = nexty
                                                                        For ixy As Integer = ix To tx
                                                                            frmCndPost.CondGrid(ixy, nexty, iz) = 0
                                                                        Next
                                                                    End If
                                                                Next

                                                                'iterrating z.
                                                                nochng2 = False
                                                                For nextz As Integer = iz + 1 To iz2
                                                                    For ixy2 As Integer = iy To ty
                                                                        For ixz As Integer = ix To tx
                                                                            If frmCndPost.CondGrid(ixz, ixy2, nextz) <> sb Then
                                                                                nochng2 = True
                                                                                Exit For
                                                                            End If
                                                                        Next
                                                                        If nochng2 Then
                                                                            Exit For
                                                                        End If
                                                                    Next
                                                                    If nochng2 Then
                                                                        Exit For
                                                                    Else
                                                                        tz = nextz
                                                                        For ixy2 As Integer = iy To ty
                                                                            For ixz As Integer = ix To tx
                                                                                frmCndPost.CondGrid(ixz, ixy2, nextz) = 0
                                                                            Next
                                                                        Next
                                                                    End If
                                                                Next

                                                                Dim nwblk As New GlbBlk.Block
                                                                ' Box corners come from key-point coordinates: the
                                                                ' lower corner at the starting cell's key points,
                                                                ' and the upper corner at the key point one past the
                                                                ' last cell taken. In the 4x2x1 example, the box
                                                                ' spans KeyPntsX(0) to KeyPntsX(4) and KeyPntsY(0)
                                                                ' to KeyPntsY(2).
                                                                Dim x1B As Double = EMod.MeshProperties.KeyPntsX(ix).XK
                                                                Dim x2B As Double = EMod.MeshProperties.KeyPntsX(tx + 1).XK
                                                                Dim y1B As Double = EMod.MeshProperties.KeyPntsY(iy).XK
                                                                Dim y2B As Double = EMod.MeshProperties.KeyPntsY(ty + 1).XK
                                                                Dim z1B As Double = EMod.MeshProperties.KeyPntsZ(iz).XK
                                                                Dim z2B As Double = EMod.MeshProperties.KeyPntsZ(tz + 1).XK
                                                                ' Each new block joins the same solid as the
                                                                ' original block; blocks move to their group solids
                                                                ' further down.
                                                                nwblk.create_block(blk.Solid.Name, 0, x1B, y1B, z1B, x2B, y2B, z2B, "False", "Global", "", "0", "0", True)
                                                                nw = True

                                                            End If
                                                        Next
                                                    Next
                                                Next

                                                ' The original block is deleted only when at least
                                                ' one box replaced it; a block with no nonzero cell
                                                ' stays as it was.
                                                If nw Then
                                                    blk.Delete()

                                                End If
                                            Next

                                            ' Reloading rebuilds CondGrid and the group lists from
                                            ' the split blocks, so the second getCndBlks call sees
                                            ' the new blocks rather than the deleted ones.
                                            frmCndPost.LoadElectricalConnection(False, True)

                                            lstCndBlkNames.Clear()
                                            lstCndBlkGroupNums.Clear()
                                            frmCndPost.setLstGrpNums()
                                            frmCndPost.getCndBlks(lstCndBlkNames, lstCndBlkGroupNums, frmCndPost.lstGrpNums)

                                            ' New group solids take their material and part from
                                            ' the first listed block's solid. With no blocks
                                            ' listed, the part stays "Default" and the material is
                                            ' whatever MtrStrName last held.
                                            Dim def As String = "Default"
                                            If lstCndBlkNames.Count > 0 Then
                                                Dim blk As GlbBlk.Block = User.GetBlockFromName(lstCndBlkNames(0))
                                                MtrStrName = blk.Solid.mat.Name
                                                def = blk.Solid.PartPtr.Name
                                            End If

                                            Const pcb As String = "PCB"
                                            Dim currentPCBSolids As String = pcb & lupPCBCount & "_"

                                            ' Creates one solid per distinct group number, named
                                            ' from the pass number and the group, for example
                                            ' "PCB2_5". The dictionary check means a group number
                                            ' repeated across blocks creates its solid only once.
                                            For Each PCBNum As Integer In lstCndBlkGroupNums
                                                If Not EMod.Solids_Dict.ContainsKey(currentPCBSolids & PCBNum) Then
                                                    Dim tmp As New GlbGeom.Solid_Imported
                                                    tmp.Create_solid_helper(currentPCBSolids & PCBNum, "Global", MtrStrName, def, "", "Model", "True", "False", 0, 0, 0, "True", "0", "", False)
                                                End If
                                            Next

                                            For i As Integer = 0 To lstCndBlkNames.Count - 1
                                                Dim blk As GlbBlk.Block = User.GetBlockFromName(lstCndBlkNames(i))
                                                Dim nm As String = blk.Solid.Name
                                                Dim solidnew As GlbGeom.Solid = EMod.Solids_Dict(currentPCBSolids & lstCndBlkGroupNums(i))
                                                ' The new component key starts at the component
                                                ' count and is raised until unused. For example,
                                                ' keys {0, 1, 3} give count 3, which is taken, so 4
                                                ' is used.
                                                Dim cmpcnt As Integer = solidnew.Components.Count  ' key must not exist.
                                                If solidnew.Components.ContainsKey(cmpcnt) Then
                                                    Do
                                                        cmpcnt += 1
                                                    Loop While solidnew.Components.ContainsKey(cmpcnt)
                                                End If

                                                ' The block is removed from its old solid under its
                                                ' old ID before the ID changes, and the old solid is
                                                ' deleted once it has no components left.
                                                blk.Solid.Components.Remove(blk.ID)
                                                If blk.Solid.Components.Count = 0 Then
                                                    blk.Solid.delete_solid(blk.Solid.Name)
                                                End If
                                                blk.Solid = solidnew
                                                blk.ID = cmpcnt
                                                solidnew.Components.Add(cmpcnt, blk)

                                            Next

                                            ' Every solid is excluded before the next pass; all
                                            ' are included again only when the passes switch to
                                            ' the final mode.
                                            For Each sld As GlbGeom.Solid In EMod.Solids
                                                sld.SetInclude(False)
                                            Next
                                            ' Skips the no-match branch and rewinds for the next
                                            ' pass.
                                            GoTo Continue1

                                        End If
                                    Else
                                        ' A pass without a match switches to the final mode only
                                        ' from pass 10 onward; earlier empty passes just move on
                                        ' to the next number.
                                        If lupPCBCount > 9 Then
                                            lupConsistentAllPCB = True
                                            For Each sld As GlbGeom.Solid In EMod.Solids
                                                sld.SetInclude(True)
                                            Next
                                        End If
                                    End If
                                End If
                            Else
                                lupDone = True
                            End If

' Every pass restarts at the first wall line saved in tmppos, and the PCB number advances after
' each pass.
Continue1:
                            POSI = tmppos
                            lupPCBCount += 1
                        Loop While lupDone = False
                    End If

                    ' ReTranslate runs on every solid once all walls exist, whichever branch
                    ' created them.
                    For Each sld As GlbGeom.Solid In EMod.Solids
                        sld.ReTranslate()
                    Next

                    ' When InsBak is 1, the priorities of all solids are reversed through a
                    ' temporary Solid instance.
                    If TransVal.InsBak = 1 Then
                        Dim tmps As New GlbGeom.Solid
                        tmps.Reverse_Priority_All()
                    End If
                End If
            Catch ex As Exception
                ' Unlike most sections, a wall error is rethrown after the warning, so the outer
                ' handler aborts the load and reports the wall section held in Temp.
                User.PrintWarn("Solids not loaded correctly. check format of Wall Parameters Section (R02).")
                Throw ex
            End Try
#End Region

#Region "PCB Parameters"
            Try
                POSI = Array.IndexOf(S, "Section: 003         << PCB Parameters >>")
                ' Any positive PCB count raises an exception that the local handler turns into a
                ' warning, so no PCB data are loaded here and the load continues.
                If POSI > 0 Then
                    Temp = "PCB Parameters (Section 003)."
                    POSI = POSI + 2
                    Dim pcbCount As Double = CDbl(S(POSI))
                    If pcbCount > 0 Then
                        Throw New Exception("PCBs not currently supported.")
                    End If
                End If
            Catch ex As Exception
                User.PrintWarn("PCBs not loaded correctly.")
            End Try
#End Region

            If frm IsNot Nothing Then
                frm.Controls(0).Text = "Loading Parameters..."
                User.DoEvents()
            End If

#Region "Fluid"
            Try
                ' The fluid name is three lines below the header, the row count four lines further
                ' on, and the first row four lines after that.
                POSI = Array.IndexOf(S, " Section: 007     << Fluid Properties >>")
                Temp = "Fluid Properties Section (007)."
                POSI = POSI + 3
                Dim Flu As New GlbMat.FluidE
                Dim fluidNm As String = S(POSI)
                POSI = POSI + 4
                Dim itscount As Integer = CInt(S(POSI))
                POSI = POSI + 4

                Dim finalfluidval As String = ""
                For k As Integer = 1 To itscount
                    Dim FluProp As New GlbMat.FluidEProp
                    tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)

                    POSI = POSI + 1
                    ' Each row's first value is converted from Kelvin to Celsius, and tokens 1 to
                    ' 5 are copied as text, giving one bracketed group per row. For example, "300
                    ' 1.16 1007 0.026 1.8e-5 0.7" gives "[26.85 1.16 1007 0.026 1.8e-5 0.7]". Each
                    ' row needs at least six tokens.
                    Dim temp1 As Double = (CDbl(tabVar(0))) - 273.15
                    finalfluidval = finalfluidval & "[" & temp1 & " " & tabVar(1) & " " & _
                                                       tabVar(2) & " " & tabVar(3) & " "
                    finalfluidval = finalfluidval & tabVar(4) & " " & tabVar(5) & "]"

                Next
                ' The fluid is created from the concatenated groups and then made the model's
                ' current fluid by name.
                Flu.create_fluid(fluidNm, finalfluidval)
                EMod.set_current_model_fluid(fluidNm)
            Catch ex As Exception
                User.PrintWarn("Fluid Properties not loaded correctly. " & ex.Message)
            End Try

            ' Section 008 has no local handler. The on/off flag is two lines below the header,
            ' where 1 means on, and the model name is on the next line.
            POSI = Array.IndexOf(S, " Section: 008     << Turbulence Parameters >>")
            Temp = "Turbulence Parameters Section (008)."
            POSI = POSI + 2
            If CShort(S(POSI)) = 1 Then
                EMod.ModelVars.swTurb = True
            Else
                EMod.ModelVars.swTurb = False
            End If
            POSI = POSI + 1
            ' The model is chosen by exact text. An unrecognised name leaves Type unchanged, and
            ' the constants line three lines further on is then read according to that unchanged
            ' Type.
            If S(POSI) = "Low Reynolds Number K-Eps Model" Then
                EMod.TurbVars.Type = 2
            ElseIf S(POSI) = "Standard K-Eps Model" Then
                EMod.TurbVars.Type = 1
            ElseIf S(POSI) = "Zero Equation Model" Then
                EMod.TurbVars.Type = 0
            End If
            POSI = POSI + 3
            tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
            ' Type 0 takes no constants, although the line is still split. The other types take
            ' Cmu, C1, C2, Sigma_K and Sigma_Epsilon from tokens 0 to 4.
            If EMod.TurbVars.Type = 0 Then
            Else
                EMod.TurbVars.Cmu = CSng(tabVar(0))
                EMod.TurbVars.C1 = CSng(tabVar(1))
                EMod.TurbVars.C2 = CSng(tabVar(2))
                EMod.TurbVars.Sigma_K = CSng(tabVar(3))
                EMod.TurbVars.Sigma_Epsilon = CSng(tabVar(4))
                Dim swVisc As String = tabVar(5)
            End If

            ' This section is optional. Only type 1 blocks are read, and only their imported
            ' blocks become solids.
            POSI = Array.IndexOf(S, " Section: R10     << Blocks - AxiSymmetric Extrusion >>")
            If POSI > -1 Then
                Temp = "Blocks - AxiSymmetric Extrusion Section (010)."
                POSI = POSI + 3
                Try
                    Dim lupblocks As Integer = CInt(S(POSI))
                    Dim solPriority As Integer
                    Dim swAdd As Boolean = False
                    ' Extruded solids start at a priority equal to the current solid count when
                    ' FrstIns is 1, or when SecIns is 1 and ThrdIns is 3; otherwise they start at
                    ' 0. For example, with 12 solids from the walls and FrstIns 1, the first
                    ' extruded solid gets priority 12.
                    If TransVal.FrstIns = 1 OrElse (TransVal.SecIns = 1 AndAlso TransVal.ThrdIns = 3) Then
                        swAdd = True
                    Else
                        swAdd = False
                    End If
                    If swAdd Then
                        solPriority = EMod.Solids.Count
                    Else
                        solPriority = 0
                    End If

                    ' The cursor moves one line past the count, and one more when blocks exist.
                    ' For each block, it then moves one line to the type and three more to the
                    ' data line.
                    POSI += 1
                    If lupblocks > 0 Then
                        POSI += 1
                        For j As Integer = 1 To lupblocks
                            POSI += 1
                            Dim swInc As Boolean = True, overwriteSolid As Boolean = False
                            Dim blocktype As Integer = CInt(S(POSI))
                            POSI += 3
                            If blocktype = 1 Then
                                ' This line is split on spaces only. Token 6 gives the number of
                                ' extrusion entries, and tokens 8 onward the name.
                                Dim sax As String() = S(POSI).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                                Dim lst As Integer = CInt(sax(6))
                                Dim solidName As String = ""
                                For n As Integer = 8 To sax.Length - 1
                                    solidName += sax(n) + "_"
                                Next
                                solidName = User.forceValidName(solidName)
                                User.TrimBlankSpaceFromEnd(solidName)
                                solidName = solidName.TrimEnd("_")

                                Dim origName As String = solidName

                                POSI += 2
                                ' The overwrite flag is two lines further on, where 1 means
                                ' overwrite. The include flag is two lines after that, where 0
                                ' means included.
                                If CInt(S(POSI)) = 1 Then
                                    overwriteSolid = True
                                Else
                                    overwriteSolid = False
                                End If
                                POSI += 2
                                If CInt(S(POSI)) = 0 Then
                                    swInc = True
                                Else
                                    swInc = False
                                End If
                                POSI += 4
                                Dim ExtrSor As String = S(POSI)
                                ' Each extrusion entry is stepped over by reading its type four
                                ' lines down and moving past the lines that type holds. Types 1
                                ' and 2 hold three lines; type 5 holds a radius, a point count and
                                ' that many point rows. Three more lines lead to the distance
                                ' value.
                                For i As Integer = 1 To lst
                                    POSI += 4
                                    Dim axl As Integer = CInt(S(POSI))
                                    Select Case axl
                                        Case Is = 1
                                            POSI = POSI + 3
                                            Dim CoorSys As String = S(POSI)
                                        Case Is = 2
                                            POSI = POSI + 3
                                            Dim AxCoorSys As String = S(POSI)
                                        Case Is = 5
                                            POSI = POSI + 3
                                            Dim Radis As Single = CSng(S(POSI))
                                            POSI = POSI + 3
                                            Dim Npts As Integer = CInt(S(POSI))
                                            POSI = POSI + 2
                                            For K As Integer = 1 To Npts
                                                POSI = POSI + 1
                                                tabVar = S(POSI).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                                                Dim RPt As Single = CSng(tabVar(0))
                                                Dim ZPt As Single = CSng(tabVar(1))
                                            Next
                                    End Select
                                    POSI = POSI + 3
                                    Dim distT As String = S(POSI)
                                Next
                                POSI += 4
                                ' The imported-block count is four lines after the last entry. The
                                ' material id is token 6 of the line three below the count, and
                                ' the first block row is also three lines below the count.
                                Dim numImportedBlks As Integer = CInt(S(POSI))
                                If numImportedBlks > 0 Then
                                    Dim tmppos As Integer = POSI
                                    tmppos += 3
                                    Dim mtrName As String = getMatNameFrom31id(CInt(S(tmppos).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)(6)))
                                    Dim blk As New GlbGeom.Solid_Imported
                                    ' The solid is created in the first coordinate frame and the
                                    ' first part of the first assembly, with the flags read above
                                    ' and the current priority. Priorities rise per solid only
                                    ' when InsBak is 0; otherwise every extruded solid shares one
                                    ' priority.
                                    blk.Create_solid_helper(origName, EMod.CoordFrames(0).Name, mtrName, EMod.Assemblies(0).PaRts(0).Name, "", EMod.Assemblies(0).Name, swInc, "False", "0", "0", "0", overwriteSolid, solPriority, "", False)
                                    If TransVal.InsBak = 0 Then
                                        solPriority += 1
                                    End If
                                    POSI += 2
                                    For blkIdx As Integer = 1 To numImportedBlks
                                        POSI += 1
                                        ' Block rows list X1, X2, Y1, Y2, Z1, Z2, unlike wall
                                        ' rows, and are reordered into create_block's
                                        ' lower-corner, upper-corner order. Block indices are
                                        ' zero-based.
                                        Dim tbv As String() = S(POSI).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                                        Dim FX1 As Double = CDbl(tbv(0))
                                        Dim FX2 As Double = CDbl(tbv(1))
                                        Dim FY1 As Double = CDbl(tbv(2))
                                        Dim FY2 As Double = CDbl(tbv(3))
                                        Dim FZ1 As Double = CDbl(tbv(4))
                                        Dim FZ2 As Double = CDbl(tbv(5))
                                        Dim blockform As New GlbBlk.Block
                                        blockform.create_block(origName, CStr(blkIdx - 1), CStr(FX1), CStr(FY1), CStr(FZ1), CStr(FX2), CStr(FY2), CStr(FZ2),
                                                               "False", EMod.CoordFrames(0).Name, "", "0", "0", True)
                                    Next
                                End If
                                POSI += 1
                            End If
                        Next
                    End If
                Catch ex As Exception
                    User.PrintWarn("Error reading section: " & Temp)
                End Try
            End If
            ' Block priorities and the material grid are rebuilt once walls and extruded solids
            ' all exist, before any boundary condition is read.
            EMod.Block_Priority()
            CalcMatGrid(False)

#End Region

            If frm IsNot Nothing Then
                frm.Controls(0).Text = "Loading Boundary Conditions..."
                User.DoEvents()
            End If

#Region "old BCs"

#Region "Convection"
            Try
                ' Section 013's count line gives both the number of convection conditions and the
                ' number of ambient temperature lines stored after them. Each condition spans six
                ' lines: plane and correlation, name, values, flags, natural coefficients and
                ' forced coefficients.
                POSI = Array.IndexOf(S, " Section: 013     << Convection >>")
                If POSI > 0 Then
                    Temp = "Convection BC Section (013)."

                    POSI = POSI + 3
                    tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                    Dim lupVar As Integer = CInt(tabVar(0))
                    Dim TempFCount As Integer = CInt(tabVar(1))
                    POSI = POSI + 1

                    If lupVar > 0 Then
                        Dim convIncl As Byte
                        For i As Integer = 1 To lupVar
                            ' Each condition has its own handler, so one bad condition produces a
                            ' warning and the loop moves on to the next.
                            Try
                                Dim xmn, xmx, ymn, zmn, zmx, ymx, nam As String
                                Dim inv As String = "1"
                                Dim def As String = ""
                                Dim at0 As String = "0"
                                Dim tblAmb As String = ""
                                Dim incVar, hValue, charLength As String
                                Dim tempVar4 As String = ""
                                Dim cmb, tempVar1, tAmb As String
                                Dim fnctNames As String = ""
                                Dim corrSW, velocity As String
                                Dim swAdd As Boolean = False
                                Dim ddx As Integer
                                Dim CorCl As GlbBC.Correlation = Nothing

                                tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                                POSI = POSI + 1
                                ddx = CInt(tabVar(0))
                                ' The first token is the 1-based plane number from section 012;
                                ' the plane's six values map to extents in the index order fixed
                                ' there.
                                Dim Plane() As Double = TransVal.BCPlanes(ddx - 1)
                                xmn = Plane(0)
                                xmx = Plane(2)
                                ymn = Plane(4)
                                zmn = Plane(1)
                                zmx = Plane(3)
                                ymx = Plane(5)
                                ' Correlation name tokens are joined with single spaces, not
                                ' underscores, so the name can match the correlation lists as
                                ' written.
                                Dim CorNm As String = tabVar(1)
                                For w As Integer = 2 To tabVar.Length - 1
                                    CorNm = CorNm + " " + tabVar(w)
                                Next
                                ' "Constant" sets corrSW to 0. A name in the global list sets 1, and
                                ' a name in the model list sets 2. An unknown name creates a model
                                ' correlation from the two coefficient lines and also sets 2.
                                If CorNm = "Constant" Then
                                    corrSW = "0"
                                ElseIf User.ObjectExistsInList(CorNm, GlbCorrels) Then
                                    tempVar4 = CorNm
                                    corrSW = "1"
                                ElseIf EMod.BCCorrels_Model.ContainsKey(CorNm) Then
                                    tempVar4 = CorNm
                                    corrSW = "2"
                                Else
                                    CorCl = New GlbBC.Correlation
                                    CorCl.Name = CorNm
                                    tempVar4 = CorNm
                                    swAdd = True
                                    corrSW = "2"
                                End If

                                nam = S(POSI)
                                POSI = POSI + 1
                                tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                                POSI = POSI + 1
                                ' On the values line, token 1 becomes hValue, 2 tAmb, 3 charLength
                                ' and 4 velocity, all passed on as text.
                                hValue = tabVar(1)
                                tAmb = tabVar(2)
                                charLength = tabVar(3)
                                velocity = tabVar(4)

                                tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                                POSI = POSI + 1
                                ' The direction code comes from getPosPlnDir applied to the plane
                                ' extents.
                                cmb = CStr(CInt(User.getPosPlnDir(CDbl(xmn), CDbl(xmx), CDbl(ymn), CDbl(zmn), CDbl(zmx), CDbl(ymx))))
                                tempVar1 = tabVar(2)
                                ' The include flag is read only when the flags line has exactly
                                ' five tokens. convIncl is declared outside the loop, so a line
                                ' without the flag reuses the previous condition's value, and the
                                ' first such condition gets 0, meaning excluded. A 1 in token 4
                                ' excludes; any other value includes.
                                If tabVar.Length = 5 Then
                                    If CInt(tabVar(4)) = 1 Then
                                        convIncl = 0
                                    Else
                                        convIncl = 1
                                    End If
                                End If
                                If convIncl = 0 Then
                                    incVar = CStr(False)
                                Else
                                    incVar = CStr(True)
                                End If
                                tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                                POSI = POSI + 1
                                ' Both coefficient lines are always consumed to keep the cursor
                                ' aligned, but their values are stored only for a correlation new
                                ' to the model.
                                If CorCl IsNot Nothing And swAdd Then
                                    CorCl.natC0 = CSng(tabVar(0))
                                    CorCl.natC1 = CSng(tabVar(1))
                                    CorCl.natC2 = CSng(tabVar(2))
                                    CorCl.natC3 = CSng(tabVar(3))
                                    CorCl.natC4 = CSng(tabVar(4))
                                    CorCl.natC5 = CSng(tabVar(5))
                                    CorCl.natC6 = CSng(tabVar(6))
                                End If
                                tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                                POSI = POSI + 1
                                If CorCl IsNot Nothing And swAdd Then
                                    CorCl.forC0 = CSng(tabVar(0))
                                    CorCl.forC1 = CSng(tabVar(1))
                                    CorCl.forC2 = CSng(tabVar(2))
                                    CorCl.forC3 = CSng(tabVar(3))
                                    CorCl.forC4 = CSng(tabVar(4))
                                    CorCl.forC5 = CSng(tabVar(5))
                                    CorCl.forC6 = CSng(tabVar(6))
                                End If
                                If swAdd Then
                                    ' The new correlation is registered before the convection
                                    ' condition that names it through tempVar4.
                                    CorCl.create_correlation(CorCl.Name, CorCl.Type, CorCl.natC0, CorCl.natC1, CorCl.natC2, CorCl.natC3, CorCl.natC4, CorCl.natC5, CorCl.natC6, CorCl.forC0, CorCl.forC1, CorCl.forC2, CorCl.forC3, CorCl.forC4, CorCl.forC5, CorCl.forC6, CorCl.n)
                                End If

                                Dim convBC As New BCConvection.Convection
                                convBC.Create_Convection(nam, xmn, xmx, ymn, zmn, zmx, ymx, inv, def, at0, tblAmb, incVar, hValue, charLength, tempVar4, cmb, tempVar1, tAmb, fnctNames, corrSW, velocity, "")


                            Catch ex As Exception
                                User.PrintWarn("Convection error: " & ex.Message & vbCrLf & ex.StackTrace)
                            End Try
                        Next
                        ' After all conditions, two lines are skipped, and the next TempFCount
                        ' lines are stored verbatim in TransVal.Tamb_Var.
                        If TempFCount > 0 Then
                            POSI = POSI + 2
                            For k As Integer = 1 To TempFCount
                                TransVal.Tamb_Var.Add(S(POSI))
                                POSI = POSI + 1
                            Next
                        End If
                    End If
                End If
            Catch ex As Exception
                User.PrintWarn("Convection error: " & ex.Message & vbCrLf & ex.StackTrace)
            End Try
#End Region

#Region "Temperature"
            Try
                ' Each temperature condition starts with its name line. The values line, three
                ' lines below, holds the value, plane number, data switch, function count and an
                ' optional include flag.
                POSI = Array.IndexOf(S, " Section: 014     << temperature >>")
                If POSI > 0 Then
                    Temp = "Temperature BC Section (014)."
                    POSI = POSI + 3
                    Dim nmrTemBc As Integer = CInt(S(POSI))
                    If nmrTemBc > 0 Then
                        'outside for loop
                        POSI = POSI + 1
                        Dim tempIncl As Byte
                        For i As Integer = 1 To nmrTemBc
                            Dim tmbNm, tmpBCX1, tmpBCX2, tmpBCY1, tmpBCZ1, tmpBCZ2, tmpBCY2 As String
                            Dim inv As String = "1"
                            Dim def As String = ""
                            Dim dataSW As String
                            Dim tempVar3 As String = ""
                            Dim incVar As String
                            tmbNm = S(POSI)
                            POSI = POSI + 3
                            tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                            Dim tempValue As String = tabVar(0)
                            Dim ect As String
                            Dim plnNum As Integer = CInt(tabVar(1))
                            Dim Plane() As Double = TransVal.BCPlanes(plnNum - 1)
                            tmpBCX1 = CStr(Plane(0))
                            tmpBCZ1 = CStr(Plane(1))
                            tmpBCX2 = CStr(Plane(2))
                            tmpBCZ2 = CStr(Plane(3))
                            tmpBCY1 = CStr(Plane(4))
                            tmpBCY2 = CStr(Plane(5))
                            ect = CStr(CInt(User.getPosPlnDir(CDbl(tmpBCX1), CDbl(tmpBCX2), CDbl(tmpBCY1), CDbl(tmpBCZ1), CDbl(tmpBCZ2), CDbl(tmpBCY2))))
                            ' The data switch is stored one lower than in the file: 2 becomes "1",
                            ' which selects the function list below, and 1 becomes "0".
                            dataSW = CStr(CInt(tabVar(2)) - 1)
                            Dim fnctCount As Integer = CInt(tabVar(3))
                            ' The include rule matches convection: the flag is read only when
                            ' there are exactly five tokens, otherwise carried over, and 1 means
                            ' excluded.
                            If tabVar.Length = 5 Then
                                If CInt(tabVar(4)) = 1 Then
                                    tempIncl = 0
                                Else
                                    tempIncl = 1
                                End If
                            End If
                            If tempIncl = 0 Then
                                incVar = "False"
                            Else
                                incVar = "True"
                            End If
                            POSI = POSI + 2
                            POSI = POSI + 1

                            ' Function names start four lines below the values line, one per line.
                            ' Each is matched first against model functions, then tables, and the
                            ' first match is appended; an unmatched name is dropped, though the
                            ' cursor still advances.
                            If CInt(dataSW) = 1 Then
                                POSI = POSI + 1
                                Dim nwVrStrng As String = ""
                                For j As Object = 1 To fnctCount
                                    nwVrStrng = S(POSI).Trim
                                    nwVrStrng = User.forceValidName(nwVrStrng)
                                    For Each Ft As GlbBC.VarFunct In EMod.Functions
                                        If Ft.Name = nwVrStrng Then
                                            tempVar3 = tempVar3 & Ft.Name & " "
                                            GoTo l1
                                        End If
                                    Next
                                    For Each tl As GlbBC.VarTable In EMod.Tables
                                        If tl.Name = nwVrStrng Then
                                            tempVar3 = tempVar3 & tl.Name & " "
                                            GoTo l1
                                        End If
                                    Next
l1:
                                    POSI += 1
                                Next
                                User.TrimBlankSpaceFromEnd(tempVar3)
                            End If
                            Dim tempBC As New BCTemp.Temperature
                            tempBC.create_temperature(tmbNm, tmpBCX1, tmpBCX2, tmpBCY1, tmpBCZ1, tmpBCZ2, tmpBCY2, inv, def, dataSW, tempVar3, incVar, tempValue, ect, "0", CStr(1), "0", "0", "")
                        Next
                    End If
                End If
            Catch ex As Exception
                User.PrintWarn("Temperature error: " & ex.Message & vbCrLf & ex.StackTrace)
            End Try
#End Region

#Region "Heat Flux"
            Try
                Dim nmrHFBc As Integer
                ' The section 015 header has three spaces before ">>", which must match exactly.
                POSI = Array.IndexOf(S, " Section: 015     << Heat Flux   >>")
                If POSI > 0 Then
                    Dim XMin, YMin, ZMin, XMax, YMax, ZMax As Double
                    Temp = "Heat Flux BC Section (015)."
                    POSI = POSI + 3
                    nmrHFBc = CInt(S(POSI))
                    POSI = POSI + 1
                    If nmrHFBc > 0 Then
                        For i As Integer = 1 To nmrHFBc
                            Dim hfName As String
                            Dim inv As String = "1"
                            Dim def As String = ""
                            Dim dataSW As String
                            Dim tempVar2 As String = ""
                            Dim incVar As String
                            Dim HFplNum As String
                            hfName = S(POSI)
                            POSI = POSI + 3
                            tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                            Dim hfValue As String = tabVar(0)
                            Dim plnNy As Integer = CInt(tabVar(1))
                            ' Heat flux planes use the same 1-based numbers and index order as the
                            ' other plane conditions.
                            Dim Plane() As Double = TransVal.BCPlanes(plnNy - 1)
                            XMin = Plane(0)
                            XMax = Plane(2)
                            YMin = Plane(4)
                            ZMin = Plane(1)
                            ZMax = Plane(3)
                            YMax = Plane(5)
                            dataSW = CStr(CInt(tabVar(2)) - 1)
                            Dim jd As Integer = CInt(tabVar(3))
                            ' Token 4 is always read: 0 includes the flux, and any other value
                            ' excludes it.
                            If CByte(tabVar(4)) = 0 Then
                                incVar = CStr(True)
                            Else
                                incVar = CStr(False)
                            End If

                            Dim pln2 As Short = CShort(tabVar(5))

                            ' The direction from token 5 is passed with the plane extents to
                            ' getPlnDirFromXYZ_Curr_HFlux, and the result is kept. The later
                            ' direction pass leaves heat fluxes alone, so this value is final.
                            pln2 = User.getPlnDirFromXYZ_Curr_HFlux(XMin, ZMin, XMax, ZMax, YMin, YMax, pln2)

                            HFplNum = CStr(CInt(pln2))
                            POSI += 2
                            POSI = POSI + 1
                            ' Function and table names follow the same layout and matching as in
                            ' the temperature section.
                            If CInt(dataSW) = 1 Then
                                POSI = POSI + 1
                                Dim nwVrStrng As String = ""
                                For j As Object = 1 To jd
                                    nwVrStrng = S(POSI).Trim
                                    nwVrStrng = User.forceValidName(nwVrStrng)
                                    For Each Ft As GlbBC.VarFunct In EMod.Functions
                                        If Ft.Name = nwVrStrng Then
                                            tempVar2 = tempVar2 & Ft.Name & " "
                                            GoTo l2
                                        End If
                                    Next
                                    For Each tl As GlbBC.VarTable In EMod.Tables
                                        If tl.Name = nwVrStrng Then
                                            tempVar2 = tempVar2 & tl.Name & " "
                                            GoTo l2
                                        End If
                                    Next
l2:
                                    POSI += 1
                                Next
                                User.TrimBlankSpaceFromEnd(tempVar2)
                            End If
                            Dim hflux As New BCHeatFlux.HeatFlux
                            hflux.create_heatflux(hfName, CStr(XMin), CStr(XMax), CStr(YMin), CStr(ZMin), CStr(ZMax), CStr(YMax), inv, def, dataSW, tempVar2, incVar, hfValue, HFplNum)
                        Next
                    End If
                End If
            Catch ex As Exception
                User.PrintWarn("Heat Flux error: " & ex.Message & vbCrLf & ex.StackTrace)
            End Try
#End Region

#Region "Point Source"
            ' Section 016 has no local handler, so a bad point source aborts the load through the
            ' outer handler. The count is three lines below the header, and each source's data
            ' line is three lines after the previous cursor.
            POSI = Array.IndexOf(S, " Section: 016     << Point Source >>")
            If POSI > 0 Then
                Temp = "Point Source BC Section (016)."
                POSI = POSI + 3
                Dim BCGNamestr As String, pipeDiam As String, BCmulti As String, astrBCX1 As String
                Dim astrBCY1 As String, astrBCZ1 As String, mulbc As String, heatOrCurrentSW As String, electricSW As String
                Dim pntSrcType As BCPointSource.PSrcTypeEnum
                Dim swAd As Boolean
                Dim BCPointSrcNum As Integer = CInt(S(POSI))
                If BCPointSrcNum > 0 Then
                    For i As Integer = 1 To BCPointSrcNum
                        POSI = POSI + 3
                        tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                        ' The ten tokens are name, pipe diameter, X, Y, Z, heatOrCurrentSW,
                        ' BCmulti, mulbc (the number of names listed below), electricSW and the
                        ' exclude flag.
                        BCGNamestr = tabVar(0)
                        pipeDiam = tabVar(1)
                        astrBCX1 = tabVar(2)
                        astrBCY1 = tabVar(3)
                        astrBCZ1 = tabVar(4)
                        heatOrCurrentSW = tabVar(5)
                        BCmulti = tabVar(6)
                        mulbc = tabVar(7)
                        electricSW = tabVar(8)
                        Dim excludeFlag As String = tabVar(9)

                        ' heatOrCurrentSW = 1 gives Heat when electricSW = 0 and Current otherwise. Any other
                        ' heatOrCurrentSW gives Temperature when electricSW = 0 and Voltage otherwise.
                        If CInt(heatOrCurrentSW) = 1 Then
                            If CInt(electricSW) = 0 Then
                                pntSrcType = BCPointSource.PSrcTypeEnum.Heat
                            Else
                                pntSrcType = BCPointSource.PSrcTypeEnum.Current
                            End If
                        Else
                            If CInt(electricSW) = 0 Then
                                pntSrcType = BCPointSource.PSrcTypeEnum.Temperature
                            Else
                                pntSrcType = BCPointSource.PSrcTypeEnum.Voltage
                            End If
                        End If

                        ' An exclude flag of 0 includes the source; any other value excludes it.
                        If CInt(excludeFlag) = 0 Then
                            swAd = True
                        Else
                            swAd = False
                        End If
                        POSI = POSI + 2
                        Dim varNames As String = ""
                        Dim bcDef As String
                        ' Names start five lines after the data line and are matched against
                        ' functions, then tables, as in the temperature section. The next source
                        ' is three lines on from the line after the last name.
                        If 0 < CInt(mulbc) Then
                            POSI = POSI + 3
                            Dim nwVrStrng As String = ""
                            For j As Integer = 1 To CInt(mulbc)
                                nwVrStrng = S(POSI).Trim()
                                nwVrStrng = User.forceValidName(nwVrStrng)
                                For Each Ft As GlbBC.VarFunct In EMod.Functions
                                    If Ft.Name = nwVrStrng Then
                                        varNames = varNames & Ft.Name & " "
                                        GoTo l3
                                    End If
                                Next
                                For Each tl As GlbBC.VarTable In EMod.Tables
                                    If tl.Name = nwVrStrng Then
                                        varNames = varNames & tl.Name & " "
                                        GoTo l3
                                    End If
                                Next
l3:
                                POSI = POSI + 1
                            Next
                        End If
                        User.TrimBlankSpaceFromEnd(varNames)

                        bcDef = "1"
                        ' name, X, Y, Z, type, current, circuit, fnctName, includeDNP, portNum, useThisPort, Diameter
                        Select Case pntSrcType
                            Case BCPointSource.PSrcTypeEnum.Current
                                Dim current As New BCCurrent.Current
                                ' Current, temperature and voltage sources become point conditions
                                ' named with a "_Pnt" suffix and receive the pipe diameter. Heat
                                ' sources are kept only as the legacy PointSource, under their own
                                ' name, with a warning.
                                current.create_Current(BCGNamestr & "_Pnt", astrBCX1, astrBCY1, astrBCZ1, "0", "0", "0", bcDef, "", BCmulti, varNames, swAd, pipeDiam, "0", CStr(0))
                            Case BCPointSource.PSrcTypeEnum.Heat
                                User.PrintWarn("Heat Point Source is no longer available.", MsgBoxStyle.Information)
                                Dim POI As New BCPointSource.PointSource
                                POI.create_PointSource(BCGNamestr, astrBCX1, astrBCY1, astrBCZ1, bcDef, "", BCmulti, varNames, swAd, pipeDiam, CStr(pntSrcType), "")
                            Case BCPointSource.PSrcTypeEnum.Temperature
                                Dim pntTemp As New BCTemp.Temperature
                                pntTemp.create_temperature(BCGNamestr & "_Pnt", astrBCX1, astrBCY1, astrBCZ1, "0", "0", "0", bcDef, "", BCmulti, varNames, swAd, pipeDiam, "0", "0", CStr(0), "0", "0", "")
                            Case BCPointSource.PSrcTypeEnum.Voltage
                                Dim pntVolt As New BCVoltage.Voltage
                                pntVolt.create_Voltage(BCGNamestr & "_Pnt", astrBCX1, astrBCY1, astrBCZ1, "0", "0", "0", bcDef, "", BCmulti, varNames, swAd, pipeDiam, "0", CStr(0), "0", "0", "")
                        End Select

                    Next
                End If
            End If
#End Region

#Region "Resistance BC"

            ' Section 017 has no local handler. Rows begin three lines below the count, one per
            ' resistance: the value, then X1, Y1, Z1, X2, Y2, Z2.
            POSI = Array.IndexOf(S, " Section: 017     << Thermal Resistance >>")
            If POSI > 0 Then
                Temp = "Thermal Resistance BC Section (017)."
                POSI = POSI + 3
                Dim ResistNum As Integer = CInt(S(POSI))
                If ResistNum > 0 Then
                    Dim ii As Integer
                    POSI = POSI + 3
                    For ii = 1 To ResistNum
                        Dim pRes As New BCResist.Resistance
                        tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                        POSI = POSI + 1
                        pRes.Resist = CSng(tabVar(0))
                        pRes.X1 = CDbl(tabVar(1))
                        pRes.Y1 = CDbl(tabVar(2))
                        pRes.Z1 = CDbl(tabVar(3))
                        pRes.X2 = CDbl(tabVar(4))
                        pRes.Y2 = CDbl(tabVar(5))
                        pRes.Z2 = CDbl(tabVar(6))
                        EMod.BCResistances.Add(pRes.Name, pRes)
                    Next
                End If
            End If
#End Region

            Try
#Region "Heated Volume"

                ' Heated volumes are read in two passes. The first pass reads all extent rows,
                ' which are consecutive, and registers each volume under a temporary key "1", "2"
                ' and so on. The second pass reads one detail block per volume in the same order
                ' and re-keys each volume under its real name.
                POSI = Array.IndexOf(S, " Section: 019     << Heated Volume >>")
                If POSI > 0 Then
                    Temp = "Heated Volume BC Section (019)."
                    POSI = POSI + 3
                    Dim AmbRds As Integer = CInt(S(POSI))
                    If AmbRds > 0 Then
                        POSI = POSI + 3
                        For i As Integer = 1 To AmbRds
                            Dim heatvolume As New BCHeatedVolume.HeatedVolume
                            tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                            ' The six row tokens are passed to setGlobalBCDimensions in the order
                            ' 0, 2, 4, 1, 3, 5.
                            heatvolume.setGlobalBCDimensions(CDbl(tabVar(0)), CDbl(tabVar(2)), CDbl(tabVar(4)), CDbl(tabVar(1)), CDbl(tabVar(3)), CDbl(tabVar(5)))
                            POSI = POSI + 1
                            EMod.BCHeatedVolumes.Add(CStr(i), heatvolume)
                        Next
                        For i As Integer = 1 To AmbRds
                            ' The name is one line on, and the values line three lines after the
                            ' name. The volume is removed under its temporary key and added again
                            ' under its name.
                            Dim heatvolume As BCHeatedVolume.HeatedVolume = EMod.BCHeatedVolumes(CStr(i))
                            POSI = POSI + 1
                            Dim hvName As String = S(POSI)
                            EMod.BCHeatedVolumes.Remove(CStr(i))
                            heatvolume.Name = hvName
                            EMod.BCHeatedVolumes.Add(heatvolume.Name, heatvolume)
                            POSI = POSI + 3
                            tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)

                            ' Token 0 is the data switch, token 2 the total-or-volumetric switch,
                            ' token 3 the include flag (0 means included) and token 4 the heat
                            ' input. The switch is kept only when the data switch is 1; otherwise
                            ' TotVolSW is 0.
                            Dim dtSwitch As Byte = CByte(tabVar(0))
                            heatvolume.DataSW = dtSwitch
                            Dim totVol As Byte = CByte(tabVar(2))
                            If dtSwitch = 1 Then
                                heatvolume.TotVolSW = totVol
                            Else
                                heatvolume.TotVolSW = 0
                            End If
                            Dim swInclude As Byte = CByte(tabVar(3))
                            If swInclude = 0 Then
                                heatvolume.Include = True
                            Else
                                heatvolume.Include = False
                            End If
                            Dim heatin As Single = CSng(tabVar(4))

                            ' A total value is stored as given. A volumetric value is multiplied
                            ' by the volume from the stored extents: a 2 x 3 x 0.5 box with input
                            ' 10 gives 30. The condition groups as (dtSwitch = 1 And totVol = 0)
                            ' Or dtSwitch = 0, and a data switch other than 0 or 1 leaves Heat
                            ' unset.
                            If dtSwitch = 1 And totVol = 1 Then
                                heatvolume.Heat = heatin
                            ElseIf dtSwitch = 1 And totVol = 0 Or dtSwitch = 0 Then 'volswitch already determined to be 0 for previous version.
                                heatvolume.Heat =
                                               ((heatvolume.X2 - heatvolume.X1) *
                                                   (heatvolume.Y2 - heatvolume.Y1) *
                                                       (heatvolume.Z2 - heatvolume.Z1) * heatin)
                            End If

                            ' Token 10 counts the names listed three lines below; tables are
                            ' searched first, then functions. A name found in neither throws,
                            ' which ends the rest of the heated-volume section with a warning.
                            Dim nbc As Byte = CByte(tabVar(10))
                            If nbc > 0 Then
                                POSI = POSI + 3
                                Dim nwVrStrng As String = ""
                                For j As Integer = 1 To nbc
                                    nwVrStrng = S(POSI).Trim()
                                    nwVrStrng = User.forceValidName(nwVrStrng)
                                    If User.ObjectExistsInList(nwVrStrng, EMod.Tables) = False Then
                                        If User.ObjectExistsInList(nwVrStrng, EMod.Functions) = False Then
                                            Throw New Exception(nwVrStrng + " not found for Heated Volume: " + hvName)
                                        Else
                                            Dim fnctn As GlbBC.VarFunct = User.getObjectFromList(nwVrStrng, EMod.Functions)
                                            heatvolume.Functs.Add(fnctn)
                                        End If
                                    Else
                                        Dim tbl As GlbBC.VarTable = User.getObjectFromList(nwVrStrng, EMod.Tables)
                                        heatvolume.Tables.Add(tbl)
                                    End If
                                    POSI = POSI + 1
                                Next
                            End If
                        Next
                    End If
                End If
#End Region
            Catch ex As Exception
                User.PrintWarn("Heated Volume Error: " & ex.Message & vbCrLf & ex.StackTrace)
            End Try

            Try
#Region "Radiation Network Planes"

                ' The section 020 header has three spaces before ">>". When planes are listed, the
                ' material grid is rebuilt first so each plane can find the material beside it.
                POSI = Array.IndexOf(S, " Section: 020     << Radiation   >>")
                If POSI > 0 Then
                    Temp = "Radiation Network BC Planes Section (020)."
                    POSI = POSI + 3
                    Dim ethermNum As Integer = CInt(S(POSI))
                    If ethermNum > 0 Then
                        POSI = POSI + 3
                        CalcMatGrid(False)
                        GlbDefinition.User.DoEvents()

                        tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                        ' Having planes forces radiation on. RadMin and RadMax come from the line
                        ' three below the count, and the planes start three lines after that.
                        EMod.ModelVars.swRad = True
                        EMod.RadMin = CSng(tabVar(0))
                        EMod.RadMax = CSng(tabVar(1))
                        POSI = POSI + 3

                        Dim xmn, ymn, zmn, xmx, ymx, zmx As Double
                        For i As Integer = 1 To ethermNum
                            tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                            POSI = POSI + 1
                            Dim radNtwkPln As New GlbBC.PlaneMatEms
                            radNtwkPln.Emiss = CDbl(tabVar(1))
                            xmn = CDbl(tabVar(2))
                            ymn = CDbl(tabVar(3))
                            zmn = CDbl(tabVar(4))
                            ' A plane row gives one corner in tokens 2 to 4 and two further points
                            ' in tokens 5 to 7 and 8 to 10. On each axis, the far coordinate is
                            ' whichever point lies farther from the first corner; for example,
                            ' x-min 0 with candidates 0 and 2 gives x-max 2. FixLeftRight then
                            ' puts each pair in order.
                            If Math.Abs(CDbl(tabVar(5)) - xmn) < Math.Abs(CDbl(tabVar(8)) - xmn) Then
                                xmx = CDbl(tabVar(8))
                            Else
                                xmx = CDbl(tabVar(5))
                            End If
                            If Math.Abs(CDbl(tabVar(6)) - ymn) < Math.Abs(CDbl(tabVar(9)) - ymn) Then
                                ymx = CDbl(tabVar(9))
                            Else
                                ymx = CDbl(tabVar(6))
                            End If
                            If Math.Abs(CDbl(tabVar(7)) - zmn) < Math.Abs(CDbl(tabVar(10)) - zmn) Then
                                zmx = CDbl(tabVar(10))
                            Else
                                zmx = CDbl(tabVar(7))
                            End If

                            User.FixLeftRight(xmn, xmx, ymn, ymx, zmn, zmx)

                            ' Token 20 gives the facing: -1 and 1 for x, -2 and 2 for y, -3 and 3
                            ' for z, negative and positive respectively.
                            Dim thermPln As Integer = CInt(tabVar(20))
                            Dim pDi As GlbGeom.PlnDirEnum


                            Select Case thermPln
                                Case Is = -1
                                    pDi = GlbGeom.PlnDirEnum.Xneg
                                Case Is = 1
                                    pDi = GlbGeom.PlnDirEnum.Xpos
                                Case Is = -2
                                    pDi = GlbGeom.PlnDirEnum.Yneg
                                Case Is = 2
                                    pDi = GlbGeom.PlnDirEnum.Ypos
                                Case Is = -3
                                    pDi = GlbGeom.PlnDirEnum.Zneg
                                Case Is = 3
                                    pDi = GlbGeom.PlnDirEnum.Zpos
                            End Select

                            Try
                                Select Case pDi
                                    Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                        Dim xn As New GlbSurface.XPlane
                                        xn.X = xmn
                                        xn.Y1 = ymn
                                        xn.Y2 = ymx
                                        xn.Z1 = zmn
                                        xn.Z2 = zmx
                                        xn.Direction = pDi
                                        radNtwkPln.Pln = xn

                                        Dim ix, iy, iz As Integer
                                        ' On the normal axis, the closest key point is used; on
                                        ' the other axes, the lower key point of the midpoint. A
                                        ' negative-facing plane takes the cell at that key index,
                                        ' or the next cell up if that cell has no material. A
                                        ' positive-facing plane takes the cell just below, so key
                                        ' index 4 gives MatGrid(3, iy, iz). A failed lookup is
                                        ' ignored and leaves Mat unset.
                                        Dim tmpKey As GlbKey.Key = User.getClosestKeyPtOfLocation(xmn, EMod.MeshProperties.KeyPntsX)
                                        ix = EMod.MeshProperties.KeyPntsX.IndexOf(tmpKey)
                                        iy = User.getLowerKeyPtIndexOfLocation((ymn + ymx) / 2, EMod.MeshProperties.KeyPntsY)
                                        iz = User.getLowerKeyPtIndexOfLocation((zmn + zmx) / 2, EMod.MeshProperties.KeyPntsZ)

                                        Try
                                            If pDi = GlbGeom.PlnDirEnum.Xneg Then
                                                radNtwkPln.Mat = MatGrid(ix, iy, iz)
                                                If radNtwkPln.Mat Is Nothing Then
                                                    radNtwkPln.Mat = MatGrid(ix + 1, iy, iz)
                                                End If
                                            Else
                                                radNtwkPln.Mat = MatGrid(ix - 1, iy, iz)
                                            End If
                                        Catch exp As Exception
                                        End Try

                                    Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                        Dim yn As New GlbSurface.YPlane
                                        yn.Y = ymn
                                        yn.X1 = xmn
                                        yn.X2 = xmx
                                        yn.Z1 = zmn
                                        yn.Z2 = zmx
                                        yn.Direction = pDi
                                        radNtwkPln.Pln = yn

                                        Dim ix, iy, iz As Integer
                                        Dim tmpKey As GlbKey.Key = User.getClosestKeyPtOfLocation(ymn, EMod.MeshProperties.KeyPntsY)
                                        iy = EMod.MeshProperties.KeyPntsY.IndexOf(tmpKey)
                                        ix = User.getLowerKeyPtIndexOfLocation((xmn + xmx) / 2, EMod.MeshProperties.KeyPntsX)
                                        iz = User.getLowerKeyPtIndexOfLocation((zmn + zmx) / 2, EMod.MeshProperties.KeyPntsZ)

                                        Try
                                            If pDi = GlbGeom.PlnDirEnum.Yneg Then
                                                radNtwkPln.Mat = MatGrid(ix, iy, iz)
                                                If radNtwkPln.Mat Is Nothing Then
                                                    radNtwkPln.Mat = MatGrid(ix, iy + 1, iz)
                                                End If
                                            Else
                                                radNtwkPln.Mat = MatGrid(ix, iy - 1, iz)
                                            End If
                                        Catch exp As Exception
                                        End Try

                                    Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                        Dim zn As New GlbSurface.ZPlane
                                        zn.Z = zmn
                                        zn.X1 = xmn
                                        zn.X2 = xmx
                                        zn.Y1 = ymn
                                        zn.Y2 = ymx
                                        zn.Direction = pDi
                                        radNtwkPln.Pln = zn

                                        Dim ix, iy, iz As Integer
                                        Dim tmpKey As GlbKey.Key = User.getClosestKeyPtOfLocation(zmn, EMod.MeshProperties.KeyPntsZ)
                                        iz = EMod.MeshProperties.KeyPntsZ.IndexOf(tmpKey)
                                        ix = User.getLowerKeyPtIndexOfLocation((xmn + xmx) / 2, EMod.MeshProperties.KeyPntsX)
                                        iy = User.getLowerKeyPtIndexOfLocation((ymn + ymx) / 2, EMod.MeshProperties.KeyPntsY)

                                        Try
                                            If pDi = GlbGeom.PlnDirEnum.Zneg Then
                                                radNtwkPln.Mat = MatGrid(ix, iy, iz)
                                                If radNtwkPln.Mat Is Nothing Then
                                                    radNtwkPln.Mat = MatGrid(ix, iy, iz + 1)
                                                End If
                                            Else
                                                radNtwkPln.Mat = MatGrid(ix, iy, iz - 1)
                                            End If
                                        Catch exp As Exception
                                        End Try

                                End Select

                                ' Each plane is added even without a material. A failure while
                                ' building a plane produces a warning with its 1-based number, and
                                ' the loop continues.
                                EMod.BCRadiationNetworkPlanes.Add(radNtwkPln)
                            Catch ex As Exception
                                User.PrintWarn("Problem with Radiation Network Plane: " & i & " " & ex.Message)
                            End Try
                        Next
                    End If
                End If

#End Region
            Catch ex As Exception
                User.PrintErr(ex, False, "")
            End Try

#End Region

#Region "New BCs"

            Try
#Region "Voltage"
                POSI = Array.IndexOf(S, " Section: 022     << Voltage >>")
                If POSI > 0 Then
                    Temp = "Voltage BC Section (022)."
                    POSI = POSI + 3
                    Dim voltNum As Integer = CInt(S(POSI))
                    POSI = POSI + 3
                    If voltNum > 0 Then
                        For v As Integer = 1 To voltNum

                            Dim volt As New BCVoltage.Voltage
                            ' Voltage row tokens are name, value, plane number, fixed flag (1
                            ' gives fx 0; anything else gives fx 1 with names), name count and
                            ' include flag (0 means included).
                            tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                            Dim vn As String = tabVar(0)
                            Dim voltValue As Single = CSng(tabVar(1))
                            Dim pln As Integer = CInt(tabVar(2))
                            Dim fx, sw As Byte
                            If CByte(tabVar(3)) = 1 Then
                                fx = 0
                            Else
                                fx = 1
                            End If
                            sw = CByte(tabVar(4))
                            Dim tp As Boolean
                            If CByte(tabVar(5)) = 0 Then
                                tp = True
                            Else
                                tp = False
                            End If
                            Dim Plane() As Double = TransVal.BCPlanes(pln - 1)
                            Dim xmn As Double = Plane(0)
                            Dim zmn As Double = Plane(1)
                            Dim xmx As Double = Plane(2)
                            Dim zmx As Double = Plane(3)
                            Dim ymn As Double = Plane(4)
                            Dim ymx As Double = Plane(5)
                            Dim pDir As Short = User.getPosPlnDir(xmn, xmx, ymn, zmn, zmx, ymx)
                            Dim vnams As String = ""
                            ' With names, they begin four lines below the data line, and the next
                            ' data line is three lines after the last name. Without names, the
                            ' next data line is five lines on.
                            If fx = 1 Then
                                Dim valt As String = ""
                                POSI = POSI + 3
                                For vndvar As Integer = 1 To sw
                                    POSI = POSI + 1
                                    valt = S(POSI).Trim
                                    valt = User.forceValidName(valt)
                                    vnams = vnams & valt & " "
                                Next
                                User.TrimBlankSpaceFromEnd(vnams)
                                POSI = POSI + 3
                            Else
                                POSI = POSI + 5
                            End If
                            Try
                                volt.create_Voltage(vn, CStr(xmn), CStr(xmx), CStr(ymn), CStr(zmn), CStr(zmx), CStr(ymx), "1", "", fx,
                                                                           vnams, tp, voltValue, CStr(pDir), CStr(1), "0", "0", "")
                            Catch ex As Exception

                                ' Any exception from the first call is reported as a repeated
                                ' name, and the condition is created again with a suffix from
                                ' getNextNameIndexDict over BCVoltages, so "V1" becomes "V1_" plus
                                ' that index.
                                User.PrintWarn("Voltage " + vn + " appears in the model twice")
                                volt.create_Voltage(vn & "_" & CStr(User.getNextNameIndexDict(vn & "_", EMod.BCVoltages)), CStr(xmn), CStr(xmx), CStr(ymn), CStr(zmn), CStr(zmx), CStr(ymx), "1", "", fx,
                                                                           vnams, tp, voltValue, CStr(pDir), CStr(1), "0", "0", "")
                            End Try
                        Next
                    End If
                End If
#End Region
            Catch ex As Exception
                User.PrintWarn("Voltages not loaded correctly. " & ex.Message)
            End Try

            Try
#Region "Current"
                POSI = Array.IndexOf(S, " Section: 023     << Current   >>")
                If POSI > 0 Then
                    Temp = "Current BC Section (023)."
                    POSI = POSI + 3
                    Dim currNum As Integer = CInt(S(POSI))
                    POSI = POSI + 3
                    If currNum > 0 Then
                        For v As Integer = 1 To currNum

                            Dim currBC As New BCCurrent.Current
                            tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                            'Name, X, Y, Z, type, current, circuit, fnctName, includeDNP, DMDinc, totCurr, (dir), (wdth)
                            Dim currValue As Single = CSng(tabVar(0))
                            ' Current rows put the value first and the name last, in token 6:
                            ' value, plane number, fixed flag, name count, include flag,
                            ' direction, name. The flags follow the voltage rules.
                            Dim pln As Integer = CInt(tabVar(1))
                            Dim fx As Byte
                            If CByte(tabVar(2)) = 1 Then
                                fx = 0
                            Else
                                fx = 1
                            End If
                            Dim sw As Byte = CByte(tabVar(3))
                            Dim tp As Boolean
                            If CByte(tabVar(4)) = 0 Then
                                tp = True
                            Else
                                tp = False
                            End If
                            Dim pdir As Short = CShort(tabVar(5))
                            Dim currName As String = tabVar(6)

                            Dim Plane() As Double = TransVal.BCPlanes(pln - 1)
                            Dim xmn As Double = Plane(0)
                            Dim zmn As Double = Plane(1)
                            Dim xmx As Double = Plane(2)
                            Dim zmx As Double = Plane(3)
                            Dim ymn As Double = Plane(4)
                            Dim ymx As Double = Plane(5)

                            ' The direction is refined from the plane extents by the same helper
                            ' used for heat flux. The later direction pass skips currents, so this
                            ' value is kept.
                            pdir = User.getPlnDirFromXYZ_Curr_HFlux(xmn, zmn, xmx, zmx, ymn, ymx, pdir)

                            Dim vnams As String = ""
                            ' The name layout and cursor steps match the voltage section.
                            If fx = 1 Then
                                Dim valt As String = ""
                                POSI = POSI + 3
                                For vndvar As Integer = 1 To sw
                                    POSI = POSI + 1
                                    valt = S(POSI).Trim
                                    valt = User.forceValidName(valt)
                                    vnams = vnams & valt & " "
                                Next
                                User.TrimBlankSpaceFromEnd(vnams)
                                POSI = POSI + 3
                            Else
                                POSI = POSI + 5
                            End If

                            Try
                                currBC.create_Current(currName, CStr(xmn), CStr(xmx), CStr(ymn), CStr(zmn), CStr(zmx), CStr(ymx), "1", "", fx,
                                                                           vnams, tp, currValue, CStr(pdir), CStr(1))
                            Catch ex As Exception
                                ' A failed first call is retried under a suffixed name from
                                ' getNextNameIndexDict over BCCurrents, and the warning shows the
                                ' new name.
                                Dim nameInd As Integer = User.getNextNameIndexDict(currName & "_", EMod.BCCurrents)
                                User.PrintWarn("Current " & currName & " name already exists in model. changed name to " & currName & "_" & CStr(nameInd))
                                currBC.create_Current(currName & "_" & CStr(nameInd), CStr(xmn), CStr(xmx), CStr(ymn), CStr(zmn), CStr(zmx), CStr(ymx), "1", "", fx,
                                                           vnams, tp, currValue, CStr(pdir), CStr(1))
                            End Try

                        Next
                    End If
                End If
#End Region
            Catch ex As Exception
                User.PrintWarn("Currents not loaded correctly. " & ex.Message)
            End Try

            Try
#Region "Radiation Ambient"
                POSI = Array.IndexOf(S, " Section: 027     << Radiation to Ambient >>")
                If POSI > 0 Then
                    Temp = "Radiation (Ambient) BC Section (027)."
                    POSI = POSI + 3
                    Dim ambrNm As Integer = CInt(S(POSI))
                    If ambrNm > 0 Then
                        POSI = POSI + 3
                        Dim xmn, zmn, xmx, zmx, ymn, ymx As Double
                        Dim pln As Byte = 0
                        Dim ambRadNm As String = ""
                        Dim emisVar, SlctTemp, tempTemp As Single
                        Dim Plane As Integer
                        For i As Integer = 1 To ambrNm
                            Dim ambr As New BCRadiation.Radiation
                            tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                            POSI = POSI + 1
                            ' Row tokens are name, emissivity, SlctTemp, temperature and plane
                            ' number; the cursor moves one line per row.
                            ambRadNm = tabVar(0)
                            emisVar = CSng(tabVar(1))
                            SlctTemp = CSng(tabVar(2))
                            tempTemp = CSng(tabVar(3))
                            Plane = CInt(tabVar(4))
                            Dim planeVals() As Double = TransVal.BCPlanes(Plane - 1)
                            xmn = planeVals(0)
                            zmn = planeVals(1)
                            xmx = planeVals(2)
                            zmx = planeVals(3)
                            ymn = planeVals(4)
                            ymx = planeVals(5)
                            pln = User.getPosPlnDir(xmn, xmx, ymn, zmn, zmx, ymx)

                            ' Every ambient radiation condition is created included, with its
                            ' direction from getPosPlnDir on the plane extents.
                            ambr.create_radiation(ambRadNm, CStr(xmn), CStr(xmx), CStr(ymn), CStr(zmn), CStr(zmx), CStr(ymx), "1", "", "0", "", "True", CStr(tempTemp), CStr(pln), emisVar, SlctTemp, "0", "")
                        Next
                    End If
                End If
#End Region
            Catch ex As Exception
                User.PrintWarn("Ambient Radiations not loaded correctly. " & ex.Message)
            End Try

            'Section 29A
#Region "automodeler planes"
            ' Outside auto-model mode, resistances are read here, after every plane-based
            ' condition; in auto-model mode they were read before the walls.
            If blnAutoMod = False Then
                OpenFile_310_Resistances(S)
            End If

#End Region

            Try
#Region "Velocity"
                POSI = Array.IndexOf(S, " Section: 021     << Velocity >>")
                If POSI > 0 Then
                    Temp = "Plane Resistance BC Section (030)."
                    POSI = POSI + 3
                    Dim velctNum As Integer = CInt(S(POSI))
                    If velctNum > 0 Then
                        Dim velName As String = ""
                        Dim xminN As Double = 0.0#, xmaxN As Double = 0.0#, yminN As Double = 0.0#, ymaxN As Double = 0.0#, zminN As Double = 0.0#, zmaxN As Double = 0.0#
                        Dim allP As Boolean = True
                        Dim vYp As Byte = 0, wYp As Byte = 0
                        Dim uP As Short = 0, vP As Short = 0, wP As Short = 0
                        Dim uvVrbs As Double = 0.0#, vvVrbs As Double = 0.0#, wvVrbs As Double = 0.0#
                        For i As Integer = 1 To velctNum
                            POSI = POSI + 3
                            ' Each velocity data line is three lines after the previous cursor. It
                            ' lists the name, then min and max for x, y and z in turn, then allP,
                            ' where 0 gives True.
                            tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                            velName = tabVar(0)
                            xminN = CDbl(tabVar(1))
                            xmaxN = CDbl(tabVar(2))
                            yminN = CDbl(tabVar(3))
                            ymaxN = CDbl(tabVar(4))
                            zminN = CDbl(tabVar(5))
                            zmaxN = CDbl(tabVar(6))
                            If CByte(tabVar(7)) = 0 Then
                                allP = True
                            Else
                                allP = False
                            End If
                            ' The line three below holds three profile flags, three point counts
                            ' and three magnitudes. Each flagged profile is stepped over as two
                            ' lines plus its point count, so uYp 1 with uP 5 moves seven lines.
                            ' Profiles are not kept, and a warning says so.
                            POSI = POSI + 3
                            tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                            Dim uYp As Byte = CByte(tabVar(0))
                            vYp = CByte(tabVar(1))
                            wYp = CByte(tabVar(2))
                            uP = CShort(tabVar(3))
                            vP = CShort(tabVar(4))
                            wP = CShort(tabVar(5))
                            uvVrbs = CDbl(tabVar(6))
                            vvVrbs = CDbl(tabVar(7))
                            wvVrbs = CDbl(tabVar(8))
                            POSI = POSI + 2
                            If uYp = 1 Then
                                POSI = POSI + 2
                                POSI = POSI + uP
                            End If
                            If vYp = 1 Then
                                POSI = POSI + 2
                                POSI = POSI + vP
                            End If
                            If wYp = 1 Then
                                POSI = POSI + 2
                                POSI = POSI + wP
                            End If
                            If uYp = 1 OrElse vYp = 1 OrElse wYp = 1 Then
                                User.PrintWarn("Velocity " & velName & " lost the variable magnitudes during the conversion. Please check this.")
                            End If

                            ' The axes are tested in x, y, z order, and the first whose extent
                            ' isAtLeastAsBigAsTolerance rejects with tolerance 0 picks the
                            ' negative direction on that axis. For example, x-min and x-max both
                            ' 0.05 gives Xneg; if every test passes, Zneg is used.
                            Dim ypl As GlbGeom.PlnDirEnum
                            If Not User.isAtLeastAsBigAsTolerance(xminN, xmaxN, 0.0#) Then
                                ypl = GlbGeom.PlnDirEnum.Xneg
                            ElseIf Not User.isAtLeastAsBigAsTolerance(yminN, ymaxN, 0.0#) Then
                                ypl = GlbGeom.PlnDirEnum.Yneg
                            Else
                                ypl = GlbGeom.PlnDirEnum.Zneg
                            End If
                            Dim velBC As New BCVelocity.Velocity
                            velBC.create_Velocity(velName, CStr(xminN), CStr(yminN), CStr(zminN), CStr(xmaxN), CStr(ymaxN), CStr(zmaxN), CStr(0), CStr(0), CStr(allP), CStr(1), CStr(ypl), CStr(uvVrbs), CStr(vvVrbs), CStr(wvVrbs))
                        Next
                    End If
                End If
#End Region
            Catch ex As Exception
                User.PrintWarn("Velocities not loaded correctly. " & ex.Message)
            End Try

#End Region

            Dim lstLnkNams As New List(Of String)
            Try
#Region "Links"
                ' The header exists with three different paddings, so all three are tried; a
                ' header at index 0 counts as missing.
                POSI = Array.IndexOf(S, " Section: 037     << Element Connection >>")
                If POSI < 1 Then
                    POSI = Array.IndexOf(S, " Section: 037      << Element Connection >>")
                    If POSI < 1 Then
                        POSI = Array.IndexOf(S, " Section: 037    << Element Connection >>")
                    End If
                End If
                If POSI > 0 Then
                    Temp = "Element Connection Section (037)."
                    POSI = POSI + 3
                    Dim lnknum As Integer = CInt(S(POSI))
                    If lnknum > 0 Then
                        POSI = POSI + 3
                        Dim Lix, Lfx, Liy, Lfy, Liz, Lfz As Double
                        For i As Integer = 1 To lnknum
                            Dim LnkStk As New GlbLink.Link
                            ' Row tokens are: 0, which is 2 for a node and anything else for a
                            ' stick; 1 the resistance; 2 to 7 the start and end points; 8 lnkrd; 9
                            ' the thermal flag (1 thermal, else electrical); 11 the part index;
                            ' and 12 onward the name. The show flag is two lines below, and the
                            ' next row is three lines after this one.
                            tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                            POSI = POSI + 2
                            Dim showl As Byte = CByte(S(POSI))
                            Dim swLL As Boolean = False
                            If showl = 1 Then
                                swLL = True
                            End If
                            POSI = POSI + 1
                            Dim isNode As Boolean
                            Dim resistorVar As Single = 0
                            Dim lnkrd As Single
                            Dim isThermal As Boolean = False
                            Dim isElectrical As Boolean = False

                            Dim lnkval As String
                            Dim linkPartName As String = "Default"
                            Dim lnkar2_axis As GlbLink.LnkAR2Enum = GlbLink.LnkAR2Enum.XYZ
                            Dim lnkar1_corsys As GlbLink.LnkAR1Enum = GlbLink.LnkAR1Enum.XYZ
                            If CInt(tabVar(0)) = 2 Then '  fst arg: 1 = stick, 2 = node
                                isNode = True
                                lnkar2_axis = GlbLink.LnkAR2Enum.Node
                            Else
                                isNode = False
                            End If
                            resistorVar = CSng(tabVar(1))
                            Lix = CDbl(tabVar(2))
                            Liy = CDbl(tabVar(3))
                            Liz = CDbl(tabVar(4))
                            Lfx = CDbl(tabVar(5))
                            Lfy = CDbl(tabVar(6))
                            Lfz = CDbl(tabVar(7))

                            If CByte(tabVar(9)) = 1 Then
                                isThermal = True
                            Else
                                isElectrical = True
                            End If
                            lnkrd = CSng(tabVar(8))
                            ' For thermal links lnkrd is inverted, so 4 becomes 0.25, and a zero
                            ' becomes 1000 instead of causing a division by zero. Electrical links
                            ' keep the file value.
                            If isThermal Then
                                If lnkrd = 0 Then
                                    lnkrd = 1000
                                Else
                                    lnkrd = 1 / lnkrd
                                End If
                            End If

                            Dim longVar As Short = CShort(tabVar(11))
                            If longVar < EMod.Assemblies(0).PaRts.Count Then
                                linkPartName = EMod.Assemblies(0).PaRts(longVar).Name
                            End If

                            lnkval = ""
                            For j As Integer = 12 To tabVar.Length - 1
                                lnkval += tabVar(j) & "_"
                            Next
                            lnkval = User.forceValidName(lnkval)
                            User.TrimBlankSpaceFromEnd(lnkval)
                            lnkval = lnkval.TrimEnd("_")
                            If isNode Then
                                Dim linkNode As GlbLink.Node
                                linkNode = New GlbLink.Node
                                ' A node link first creates a node named after the link plus
                                ' "_Node" at the start point, and the link then ends on that node.
                                Dim NdNm As String = lnkval & "_Node"
                                linkNode.create_node(NdNm, CStr(Lix), CStr(Liy), CStr(Liz), "False", "Global", "False", "False", "0", "0", "0", "", "Model", "Default", "True", CStr(resistorVar), "0", "0", "", "0", "", "False", "False", "0", "0", "", "0", "0", "", "False")

                                Try
                                    ' A duplicate name (ArgumentException) produces a warning and
                                    ' a retry with a suffix from getNextNameIndexDict over
                                    ' EMod.Links. The final name goes into lstLnkNams so group
                                    ' numbers resolve to it.
                                    LnkStk.create_link(lnkval, CStr(isThermal), CStr(isElectrical), CStr(lnkar1_corsys), "", "", CStr(Lix), CStr(Liy), CStr(Liz), CStr(lnkar2_axis), NdNm, "", CStr(Lfx), CStr(Lfy), CStr(Lfz), "False", CStr(resistorVar), "", "False", CStr(resistorVar), "", "1", "0", "0", "", "False", CStr(lnkrd), "", "False", CStr(lnkrd), "", "Global", "False", CStr(swLL), "Model", linkPartName, "", "", "False", "50", "50")
                                Catch ex As ArgumentException
                                    User.PrintWarn("Link " + lnkval + " appears twice in the model")
                                    lnkval = lnkval & "_" & CStr(User.getNextNameIndexDict(lnkval & "_", EMod.Links))
                                    LnkStk.create_link(lnkval, CStr(isThermal), CStr(isElectrical), CStr(lnkar1_corsys), "", "", CStr(Lix), CStr(Liy), CStr(Liz), CStr(lnkar2_axis), NdNm, "", CStr(Lfx), CStr(Lfy), CStr(Lfz), "False", CStr(resistorVar), "", "False", CStr(resistorVar), "", "1", "0", "0", "", "False", CStr(lnkrd), "", "False", CStr(lnkrd), "", "Global", "False", CStr(swLL), "Model", linkPartName, "", "", "False", "50", "50")
                                End Try

                                lstLnkNams.Add(lnkval)
                            Else
                                Try
                                    LnkStk.create_link(lnkval, CStr(isThermal), CStr(isElectrical), CStr(lnkar1_corsys), "", "", CStr(Lix), CStr(Liy), CStr(Liz), CStr(lnkar2_axis), "", "", CStr(Lfx), CStr(Lfy), CStr(Lfz), "False", CStr(resistorVar), "", "False", CStr(resistorVar), "", "1", "0", "0", "", "False", CStr(lnkrd), "", "False", CStr(lnkrd), "", "Global", "False", CStr(swLL), "Model", linkPartName, "", "", "False", "50", "50")
                                Catch ex As ArgumentException
                                    User.PrintWarn("Link " + lnkval + " appears twice in the model")
                                    lnkval = lnkval & "_" & CStr(User.getNextNameIndexDict(lnkval & "_", EMod.Links))
                                    LnkStk.create_link(lnkval, CStr(isThermal), CStr(isElectrical), CStr(lnkar1_corsys), "", "", CStr(Lix), CStr(Liy), CStr(Liz), CStr(lnkar2_axis), "", "", CStr(Lfx), CStr(Lfy), CStr(Lfz), "False", CStr(resistorVar), "", "False", CStr(resistorVar), "", "1", "0", "0", "", "False", CStr(lnkrd), "", "False", CStr(lnkrd), "", "Global", "False", CStr(swLL), "Model", linkPartName, "", "", "False", "50", "50")
                                End Try

                                lstLnkNams.Add(lnkval)
                            End If
                        Next
                    End If
                End If
#End Region
            Catch ex As Exception
                User.PrintWarn("Links not loaded correctly. " & ex.Message)
            End Try

            Try
#Region "Additional Key-Planes (newer keyplanes combine Section 6 with 41."
                ' This header has no chevrons and no leading space. The count is token 0 two lines
                ' below, and the first key plane is three lines after that.
                POSI = Array.IndexOf(S, "Section: 005     Additional Key-Planes")
                Temp = "Additional Key-Planes Section (005)."
                POSI += 2
                tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                Dim numUserKeys As Integer = CInt(tabVar(0))
                If numUserKeys > 0 Then
                    POSI += 3
                    For i As Integer = 1 To numUserKeys
                        Dim newUserKey As New GlbKey.UserKey
                        tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                        POSI = POSI + 1
                        Dim Dirn As String = "x"
                        ' Direction code 1 is x, 2 is y and anything else z; the position in token
                        ' 1 is passed on as text.
                        If CInt(tabVar(0)) = 1 Then
                            Dirn = "x"
                        ElseIf CInt(tabVar(0)) = 2 Then
                            Dirn = "y"
                        Else
                            Dirn = "z"
                        End If
                        newUserKey.create_userkey(Dirn, tabVar(1), "", "")
                    Next
                End If
#End Region
            Catch ex As Exception
                User.PrintWarn("Additional Key-Planes not loaded correctly. " & ex.Message)
            End Try

            'Meshing Parameters
            Try
#Region "Meshing Parameters"
                ' Each key-point row below is matched by position to an existing entry in
                ' KeyPntsX, KeyPntsY or KeyPntsZ. Those lists must already hold at least as many
                ' entries as the counts here, and all geometry is created above this point.
                POSI = Array.IndexOf(S, "Section: 004     << Meshing Parameters >>")
                Temp = "Meshing Parameters Section (004)."
                POSI = POSI + 3
                Dim meshPrmt As GlbMsh.Mesh

                meshPrmt = EMod.MeshProperties
                tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                ' The four values three lines below the header go to Create_Mesh; the x key-point
                ' count is three lines further on, and its rows three lines after that.
                meshPrmt.Create_Mesh(CDbl(tabVar(0)), CDbl(tabVar(1)), CDbl(tabVar(2)), CDbl(tabVar(3)), 0)
                POSI = POSI + 1
                POSI = POSI + 2
                Dim xKPs As Integer = CInt(S(POSI))
                POSI = POSI + 3
                meshPrmt.np1 = 0

                For i As Integer = 1 To xKPs
                    tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                    POSI = POSI + 1
                    ' A mesh type of 0 leaves the key point as it is. Any other type sets MshTp,
                    ' marks the key point Modified, and takes Dxl, Dxr, Grdl, Grdr, Dxmx, Ncv and
                    ' Rfl from tokens 2 to 8.
                    With meshPrmt.KeyPntsX(i - 1)
                        Dim a As Short = CShort(tabVar(1))
                        If a = 0 Then
                        Else
                            .MshTp = a
                            .Modified = True
                            .Dxl = CDbl(tabVar(2))
                            .Dxr = CDbl(tabVar(3))
                            .Grdl = CDbl(tabVar(4))
                            .Grdr = CDbl(tabVar(5))
                            .Dxmx = CDbl(tabVar(6))
                            .Ncv = CShort(tabVar(7))
                            .Rfl = CDbl(tabVar(8))
                        End If
                        ' np1 sums Ncv over every listed key point, modified or not, so counts of
                        ' 4, 6 and 10 give 20; np2 and np3 are built the same way.
                        meshPrmt.np1 += .Ncv
                    End With
                Next
                POSI = POSI + 3
                Dim yKPs As Integer = CInt(S(POSI))
                POSI = POSI + 3
                meshPrmt.np2 = 0

                For i As Integer = 1 To yKPs
                    tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                    POSI = POSI + 1
                    With meshPrmt.KeyPntsY(i - 1)
                        Dim b As Short = CShort(tabVar(1))
                        If b = 0 Then
                        Else
                            .MshTp = b
                            .Modified = True
                            .Dxl = CDbl(tabVar(2))
                            .Dxr = CDbl(tabVar(3))
                            .Grdl = CDbl(tabVar(4))
                            .Grdr = CDbl(tabVar(5))
                            .Dxmx = CDbl(tabVar(6))
                            .Ncv = CShort(tabVar(7))
                            .Rfl = CDbl(tabVar(8))
                        End If
                        meshPrmt.np2 += .Ncv
                    End With
                Next

                POSI = POSI + 3
                Dim zKPs As Integer = CInt(S(POSI))
                POSI = POSI + 3
                meshPrmt.np3 = 0

                For i As Integer = 1 To zKPs
                    tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                    POSI = POSI + 1
                    With meshPrmt.KeyPntsZ(i - 1)
                        If CShort(tabVar(1)) = 0 Then
                        Else
                            .MshTp = CShort(tabVar(1))
                            .Modified = True
                            .Dxl = CDbl(tabVar(2))
                            .Dxr = CDbl(tabVar(3))
                            .Grdl = CDbl(tabVar(4))
                            .Grdr = CDbl(tabVar(5))
                            .Dxmx = CDbl(tabVar(6))
                            .Ncv = CShort(tabVar(7))
                            .Rfl = CDbl(tabVar(8))
                        End If
                        meshPrmt.np3 += .Ncv
                    End With
                Next
                ' mesh() runs only after all three axes are set.
                meshPrmt.mesh()

#End Region
            Catch ex As Exception
                User.PrintWarn("Mesh not loaded correctly. " & ex.Message)
            End Try

            'Section 036
            Try
#Region "Network"
                ' The values are six lines below the header: a voltage-calculation flag, then an
                ' optional maximum. A missing or unreadable maximum stays 0.
                POSI = Array.IndexOf(S, " Section: 036     << Network >>")
                Temp = "Network Section (036)."
                POSI = POSI + 6
                tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                Dim voltCalc As Integer = 1
                Dim tmxVolt As Double = 0.0#
                voltCalc = CInt(tabVar(0))
                Try
                    tmxVolt = CDbl(tabVar(1))
                Catch ex As Exception

                End Try
                EMod.TmxVolt = CSng(tmxVolt)
                EMod.IStpVolt = CShort(voltCalc)
#End Region
            Catch ex As Exception
                User.PrintWarn("Network not loaded correctly. " & ex.Message)
            End Try

            Try
#Region "Output Parameters"
                ' The interval count is one line below the header. In transient models, intervals
                ' start three lines further on, one per line, as t1, t2 and print step. In steady
                ' models they are stepped over. Either way, the flag line is seven lines plus the
                ' interval count below the count line.
                POSI = Array.IndexOf(S, " Section: 034     << Output Parameters >>")
                POSI = POSI + 1
                Dim lupOPs As Integer = CInt(S(POSI))
                If EMod.ModelVars.swTransient Then
                    POSI = POSI + 3
                    EMod.OutputVars.lstOutPrmIvls = New List(Of GlbModelE.EModel.OutPrmIvl)
                    For i As Integer = 1 To lupOPs
                        Dim outParam As New GlbModelE.EModel.OutPrmIvl
                        tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                        outParam.t1 = CDbl(tabVar(0))
                        outParam.t2 = CDbl(tabVar(1))
                        outParam.PrintDt = CDbl(tabVar(2))
                        EMod.OutputVars.lstOutPrmIvls.Add(outParam)
                        POSI = POSI + 1
                    Next
                    POSI = POSI + 4
                Else
                    POSI = POSI + 7
                    POSI = POSI + lupOPs
                End If

                ' Tokens 0 to 3 set the temperature, velocity, pressure and voltage outputs, and
                ' token 4 must be numeric. With more than five tokens, tokens 5 to 7 set K_Turb,
                ' Eps_Turb and Mu_Turb and token 9 sets Power. Only an exact 1 turns an output on,
                ' so short lines leave turbulence and power off.
                tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)

                Dim Temp1, Veloc, Press, powr, tempVar14, tempVar15, tempVar16 As Short
                Temp1 = CShort(tabVar(0))
                Veloc = CShort(tabVar(1))
                Press = CShort(tabVar(2))
                Dim tempVar3 As Short = CShort(tabVar(3))
                Dim tempVar4 As Short = CShort(tabVar(4))
                tempVar14 = 0
                tempVar15 = 0
                tempVar16 = 0
                powr = 0
                If tabVar.Length > 5 Then
                    tempVar14 = CShort(tabVar(5))
                    tempVar15 = CShort(tabVar(6))
                    tempVar16 = CShort(tabVar(7))
                    powr = CShort(tabVar(9))
                End If

                If Temp1 = 1 Then
                    EMod.OutputVars.Temperature = True
                Else
                    EMod.OutputVars.Temperature = False
                End If
                If Veloc = 1 Then
                    EMod.OutputVars.Velocity = True
                Else
                    EMod.OutputVars.Velocity = False
                End If
                If Press = 1 Then
                    EMod.OutputVars.Pressure = True
                Else
                    EMod.OutputVars.Pressure = False
                End If

                If powr = 1 Then
                    EMod.OutputVars.Power = True
                Else
                    EMod.OutputVars.Power = False
                End If

                If tempVar14 = 1 Then
                    EMod.OutputVars.K_Turb = True
                Else
                    EMod.OutputVars.K_Turb = False
                End If

                If tempVar15 = 1 Then
                    EMod.OutputVars.Eps_Turb = True
                Else
                    EMod.OutputVars.Eps_Turb = False
                End If
                If tempVar16 = 1 Then
                    EMod.OutputVars.Mu_Turb = True
                Else
                    EMod.OutputVars.Mu_Turb = False
                End If


                If tempVar3 = 1 Then
                    EMod.OutputVars.Voltage = True
                Else
                    EMod.OutputVars.Voltage = False
                End If
#End Region
            Catch ex As Exception
                User.PrintWarn("Output Parameters not loaded correctly. " & ex.Message)
            End Try

            Try
#Region "Solver Parameters"
                ' Iteration limits are tokens 1 to 3 of the line four below the header. A bad
                ' value there only produces a warning, so the tolerances are still read.
                POSI = Array.IndexOf(S, " Section: 026     << Solver Parameters >>")
                POSI = POSI + 4
                tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                Try
                    EMod.SolverVars.Max_Iteration = CInt(tabVar(1))
                    EMod.SolverVars.Max_Flow_Iteration = CInt(tabVar(2))
                    EMod.SolverVars.Max_Field_Solver = CInt(tabVar(3))
                Catch ex As Exception
                    User.PrintWarn("Solver Parameters - Iteration Controls read incorrectly")
                End Try
                ' Four lines further on, tokens 2 to 6 give the flow, temperature, velocity and
                ' pressure tolerances and the time step. The flow time step is on the next line;
                ' when that line is not numeric it defaults to a quarter of the time step, so 0.01
                ' gives 0.0025.
                POSI = POSI + 4
                tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                Dim tmp As Double = CDbl(tabVar(1))
                Dim tmp2 As Double = EMod.SolverVars.Convergence_Tolerance
                Dim term4 As Double = CDbl(tabVar(2))
                EMod.SolverVars.Flow_Tolerance = CSng(term4)
                Dim term5 As Double = CDbl(tabVar(3))
                Dim term6 As Double = CDbl(tabVar(4))
                Dim term7 As Double = CDbl(tabVar(5))
                Dim term8 As Double = CDbl(tabVar(6))
                EMod.SolverVars.Temperature_Tolerance = CSng(term5)
                EMod.SolverVars.Velocity_Tolerance = CSng(term6)
                EMod.SolverVars.Pressure_Tolerance = CSng(term7)
                EMod.SolverVars.Time_Step = term8
                POSI = POSI + 1
                Dim term9 As Double
                If IsNumeric(S(POSI)) Then
                    term9 = CDbl(S(POSI))
                Else
                    term9 = term8 / 4
                End If
                EMod.SolverVars.Flow_Time_Step = term9
#End Region
            Catch ex As Exception
                User.PrintWarn("Solver Parameters not loaded correctly. " & ex.Message)
            End Try

            Try
                ' The material grid is rebuilt once more, so directions are computed against the
                ' final set of solids.
                CalcMatGrid(False)

                ' Surface conditions take their direction from the solid lying on their plane, and
                ' voltages are flagged to the helper. Heat fluxes and currents keep the directions
                ' derived from the file. Region conditions are recomputed only when at least one
                ' extent fails isAtLeastAsBigAsTolerance. An error stops this pass with a warning,
                ' but the load continues.
                For Each bc As GlbBC.BC In EMod.BCs_List
                    If TypeOf (bc) Is GlbBC.BCwSurfs Then
                        If TypeOf (bc) Is BCHeatFlux.HeatFlux Then

                        Else
                            Dim bcs As GlbBC.BCwSurfs = bc
                            Dim blnVoltage As Boolean = False
                            If TypeOf (bc) Is BCVoltage.Voltage Then
                                blnVoltage = True
                            End If
                            bcs.Direction = User.getDirectionOfSolidOnPlane_new(bcs.X1, bcs.Y1, bcs.Z1, bcs.X2, bcs.Y2, bcs.Z2, blnVoltage)
                        End If
                    ElseIf TypeOf (bc) Is GlbBC.BCwPtSurfBlk Then
                        If TypeOf (bc) Is BCCurrent.Current Then

                        Else
                            Dim bcs As GlbBC.BCwPtSurfBlk = bc
                            bcs.Direction = User.getDirectionOfSolidOnPlane_new(bcs.X1, bcs.Y1, bcs.Z1, bcs.X2, bcs.Y2, bcs.Z2, False)
                        End If

                    ElseIf TypeOf (bc) Is GlbBC.BCwRegion Then
                        Dim bcs As GlbBC.BCwRegion = bc
                        If User.isAtLeastAsBigAsTolerance(bcs.X1, bcs.X2, 0.0#) = False OrElse
                            User.isAtLeastAsBigAsTolerance(bcs.Y1, bcs.Y2, 0.0#) = False OrElse
                            User.isAtLeastAsBigAsTolerance(bcs.Z1, bcs.Z2, 0.0#) = False Then
                            bcs.Direction = User.getDirectionOfSolidOnPlane_new(bcs.X1, bcs.Y1, bcs.Z1, bcs.X2, bcs.Y2, bcs.Z2, False)
                        End If
                    End If
                Next
            Catch ex As Exception
                User.PrintWarn("Some BC directions may be off, but shouldn't effect anything. " & ex.Message)
            End Try

#Region "Groups"
            Try
                ' The section 041 header reads "Groups>>" without a space. In auto-model mode, any
                ' groups raise an exception that becomes a warning, so none are loaded.
                POSI = Array.IndexOf(S, " Section: 041     << Groups>>")
                If POSI > 0 Then
                    POSI = POSI + 3
                    Dim grpNum As Integer = CInt(S(POSI))
                    If grpNum > 0 Then
                        If blnAutoMod Then
                            Throw New Exception("Groups cannot currently be read from Automodeler files.")
                        End If
                        Dim grpNme As String = ""
                        Dim objstrs As String = ""
                        For i As Integer = 1 To grpNum
                            ' Each group name is two lines after the previous cursor. Its member
                            ' lines start five lines after the name and run until a line beginning
                            ' with "End".
                            POSI = POSI + 2
                            objstrs = ""
                            grpNme = S(POSI)
                            grpNme = User.forceValidName(grpNme)
                            POSI = POSI + 5
                            Dim EndLoop As Boolean = False
                            Do
                                EndLoop = False
                                If S(POSI).StartsWith("End") Then EndLoop = True
                                If Not EndLoop Then
                                    tabVar = S(POSI).Split(seperators, StringSplitOptions.RemoveEmptyEntries)
                                    ' A member line starts with "wall" or "link", in any letter
                                    ' case, followed by 1-based numbers resolved through
                                    ' lstPCBValues or lstLnkNams; "wall 2", with a second wall
                                    ' named Chip, adds "[Solid Chip]". Other keywords produce a
                                    ' warning and are skipped. A number past the list's end ends
                                    ' the groups section with a warning.
                                    Select Case tabVar(0).ToLower()
                                        Case "wall"
                                            For j As Integer = 1 To tabVar.Length - 1
                                                Dim wallNum As Integer = CInt(tabVar(j))
                                                Dim wallNam As String = ""
                                                wallNam = lstPCBValues(wallNum - 1)
                                                objstrs += "[Solid " & wallNam & "]"
                                            Next
                                        Case "link"
                                            For j As Integer = 1 To tabVar.Length - 1
                                                Dim lnkNum As Integer = CInt(tabVar(j))
                                                Dim lnkNm As String = ""
                                                lnkNm = lstLnkNams(lnkNum - 1)
                                                objstrs += "[Link " & lnkNm & "]"
                                            Next
                                        Case Else
                                            User.PrintWarn(tabVar(0) + " objects cannot be read into groups.")
                                    End Select
                                    POSI += 1
                                End If
                            Loop While EndLoop = False
                            Dim GrpBk As New GlbGroup.Group
                            Try
                                ' A group that fails to be created produces a warning, and the
                                ' remaining groups are still read.
                                GrpBk.create_group(grpNme, objstrs)
                            Catch ex As Exception
                                If grpNme.StartsWith("PCB") AndAlso blnAutoMod Then
                                    User.PrintWarn("Group " & grpNme & " not loaded correctly. This is most likely because of the PCB rearrangements. Each layer can instead be viewed by filtering by a PCB 'part' rather than a 'group'.")
                                Else
                                    User.PrintWarn("Group " & grpNme & " not loaded correctly. " & ex.Message)
                                End If
                            End Try
                        Next
                    End If
                End If
            Catch ex As Exception
                User.PrintWarn("Groups not loaded correctly. " & ex.Message)
            End Try
#End Region

            Try
#Region "EFlo Parameters"
                POSI = Array.IndexOf(S, " Section: 044     << EFlo Parameters >>")
                If POSI > 0 Then
                    POSI = POSI + 2

                End If
#End Region
            Catch ex As Exception
                User.PrintWarn("EFlo Parameters Section 044 not loaded correctly.")
            End Try
            Try
#Region "Sensor Points"
                ' The sensor count is three lines below the header, and the rows three lines after
                ' that. Each row is X, Y and Z as text, followed by name tokens joined with
                ' underscores; rows are split on spaces only.
                POSI = Array.IndexOf(S, " Section: 29B     << Sensor Points >>")
                If POSI > 0 Then
                    POSI += 3
                    Dim SnsrNum As Integer = CInt(S(POSI))
                    POSI += 3
                    If SnsrNum > 0 Then
                        For i As Integer = 1 To SnsrNum
                            tabVar = S(POSI).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                            Dim xLoc As String = tabVar(0)
                            Dim yLoc As String = tabVar(1)
                            Dim zLoc As String = tabVar(2)
                            Dim dfault As String = ""
                            For j As Integer = 3 To tabVar.Length - 1
                                dfault += tabVar(j) & "_"
                            Next
                            dfault = User.forceValidName(dfault)
                            User.TrimBlankSpaceFromEnd(dfault)
                            dfault = dfault.TrimEnd("_")

                            Dim sn As New GlbBlk.SensorE
                            sn.create_sensor(0, dfault, xLoc, yLoc, zLoc, "0", "0", "0", "False", "0", "0")
                            POSI += 1

                        Next
                    End If
                End If
#End Region
            Catch ex As Exception
                User.PrintWarn("Sensor Points Section 29B not loaded correctly.")
            End Try

            'Set Paraview Defaults
            EMod.ParaviewVars.Solids = True
            ' These display defaults are set on every load that reaches this point, whatever the
            ' file contains.
            EMod.ParaviewVars.Hidden = True
            EMod.ParaviewVars.Materials = True
            EMod.ParaviewVars.Circuits = True

            Try
                'Radiation Material Emissivity
                POSI = Array.IndexOf(S, " Section: 028     << Material Emissivity >>")
                Temp = "Material Emissivity Section (028)."
                POSI = POSI + 3
                ' Emissivities are matched to the materials read in section 009. When the file
                ' lists more than that, for example 12 against 10, the first 2 values are skipped
                ' and the next 10 go to Materials_Model entries 1 to 10, leaving entry 0
                ' untouched. When it lists the same number or fewer, no emissivity is changed.
                Dim tmpemiss As Integer = MaterialNumbers
                Dim ModMatCnt As Integer = CInt(S(POSI))
                Dim emissArray(tmpemiss) As Single
                POSI = POSI + 3
                Dim cnt As Integer = ModMatCnt - tmpemiss
                If cnt > 0 Then
                    POSI = POSI + cnt
                    For i As Integer = 1 To tmpemiss
                        emissArray(i) = CSng(S(POSI))
                        POSI = POSI + 1
                    Next
                    Dim cnt1 = EMod.Materials_Model.Count
                    Dim st As Integer = 1
                    Dim j As Integer = 1
                    For i As Integer = st To st + tmpemiss - 1
                        EMod.Materials_Model(i).Emissivity = emissArray(j)
                        j += 1
                    Next
                End If
            Catch ex As Exception
                User.PrintWarn("Material Emissivity not loaded correctly. " & ex.Message)
            End Try


            ' Closes the progress form once every section has been read.
            If frm IsNot Nothing Then
                frm.Close()
            End If

        Catch ex As Exception
            If frm IsNot Nothing Then
                frm.Close()
            End If

            ' Reached by the rethrown wall error and by any error in a section without its own
            ' handler. The form is closed and the multi-function level reset, and the message
            ' names the section last recorded in Temp, such as "Data Input Error Occurred While
            ' Reading From File. Check Planes & BC's Section (012).".
            User.resetMultiFuncLevel()
            Dim myBoxStyle As Integer = CInt(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Dim myMsgTtl As String = "Database Read Error"
            Temp = "Data Input Error Occurred While Reading From File. Check " & Temp
            MsgBox(Temp, myBoxStyle, myMsgTtl)
            FileClose(1)

        Finally
            ' Runs on every exit, including the early return and any error, so drawing resumes
            ' even after a failed load.
            LoadingSoDontDraw = False
        End Try

    End Sub

#End Region


#End Region

End Module
