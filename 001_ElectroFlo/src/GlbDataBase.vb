' Imports a saved model from a database into the current model CMod in a fixed sequence of
' loaders: version, units, materials, correlations, coordinate frames, functions and tables, then
' assemblies and parts or a single new part, then solids, BCs, links, vias, sensors, groups and
' board layers. While loading, LoadingSoDontDraw stays True except around one highlight-clearing
' draw after solids, and an optional progress form is relabelled between stages. When the
' unit-change flags are set, the tables and functions are checked against the BCs that use them
' and warnings are printed. Option Strict Off permits the implicit narrowing casts from BC to its
' subtypes and the implicit string conversions used below.
Option Strict Off
Option Explicit On

Partial Module GlbDataBase

    Partial Public Class DataBase
        ''' <summary>
        ''' Any exception from a non-wrapped loader skips the remaining stages and is reported
        ''' through User.PrintErr rather than rethrown. Finally then always clears
        ''' LoadingSoDontDraw, sets User.errorCheckAll and forces a full redraw. The offsets and
        ''' glbXDir/glbYDir go only to the coordinate frame loader. With impType = Part, one new
        ''' part named from objName replaces the assembly and part loaders, and objName and
        ''' solConcat both reach the solids loader.
        ''' </summary>
        Public Sub ImportFromDatabase(ByVal fileName As String, Optional ByVal showForm As Boolean = True, _
                                      Optional ByVal offSetX As Double = 0, Optional ByVal offSetY As Double = 0, _
                                      Optional ByVal offSetZ As Double = 0, Optional ByVal glbXDir As String = "X+", _
                                      Optional ByVal glbYDir As String = "Y+", Optional ByVal impType As ImportType = ImportType.All, _
                                      Optional ByVal objName As String = "", Optional ByVal solConcat As String = "")
            ' Declared outside the Try so that the Finally block can still close the progress form
            ' after an exception.
            Dim lblLoading As System.Windows.Forms.Form = Nothing
            Try
                Dim warningSolidTemp As Boolean = False
                ' The file name is kept in the class field fileName_, so it stays set after this
                ' call returns.
                fileName_ = fileName
                Dim strErr As String = ""
                ' Always True in this method and passed unchanged to every loader that takes it.
                Dim errorCheckFrozen As Boolean = True
                User.errorCheckName = True
                ' Stays True for the whole import; it is only set False around the Draw_Model call
                ' after solids and again in Finally.
                LoadingSoDontDraw = True
                Dim dtNow As Date = Now()
                Dim lbl As System.Windows.Forms.Label = Nothing
                ' The progress form holds exactly one control, the label, which is why later
                ' stages can address it as Controls(0). DoEvents gives the form a chance to paint
                ' before the blocking loads start.
                If showForm Then
                    lblLoading = New System.Windows.Forms.Form()
                    lbl = New Label()
                    lbl.Width = lblLoading.Width
                    lbl.Text = ("Importing File...")
                    lblLoading.Controls.Add(lbl)
                    lblLoading.Text &= fileName
                    lblLoading.TopMost = True
                    lblLoading.Show()
                    User.DoEvents()
                End If
                'Load the model version
                LoadModelVersionFromDB()
                'Load data for unit changes
                LoadUnitsFromDBImport()
                'Load Materials
                If Not lblLoading Is Nothing Then
                    ' Controls(0) is the label added when the form was built; the Nothing check
                    ' skips this when showForm was False.
                    lblLoading.Controls(0).Text = "Loading Materials, Functions, Tables..."
                    User.DoEvents()
                End If
                Dim t1 As Date = Now()
                LoadMaterialsFromDB("0", errorCheckFrozen)
                Dim t2 As Date = Now()
                'Load Correlations
                LoadCorrelationsFromDB("0", True)
                'Load Coordinate Frames
                LoadCoordFramesFromDB(errorCheckFrozen, offSetX, offSetY, offSetZ, glbXDir, glbYDir, objName)
                'Load Functions
                LoadFunctsFromDB(errorCheckFrozen)
                'Load Tables
                LoadTablesFromDB(errorCheckFrozen)
                If Not lblLoading Is Nothing Then
                    lblLoading.Controls(0).Text = "Loading Assemblies, Parts, Solids..."
                    User.DoEvents()
                End If
                'Load Assemblies, Parts, Solids
                Dim t4 As Date = Now()
                ' Part import path. The name is first made valid, a "Global" assembly is created
                ' if none exists, and the new part goes into the current part's assembly. On a
                ' name clash a suffix is appended, e.g. "Board" already present with
                ' getNextNameIndex returning 2 gives "Board_2".
                If impType = ImportType.Part Then
                    User.forceValidName(objName) 'Make the name valid if it wasn't.
                    ' fullAssemblyName stays empty when there is no current part or the current
                    ' part has no assembly pointer.
                    Dim fullObjName As String = objName, fullAssemblyName As String = ""
                    If CMod.Assemblies.Count = 0 Then
                        Dim assTmp As New Assembly : assTmp.create_assembly_and_part("Global", "")
                    End If
                    If Not CMod.CurrentPart Is Nothing AndAlso Not CMod.CurrentPart.AssemblyPtr Is Nothing Then
                        'Assembly name
                        If User.ObjectExistsInList(objName, CMod.CurrentPart.AssemblyPtr.PaRts) Then 'Part
                            ' objName itself is changed, so the suffixed name is also what
                            ' LoadSolidsFromDB receives later.
                            objName &= "_" & User.getNextNameIndex(objName, CMod.CurrentPart.AssemblyPtr.PaRts)
                            fullObjName = objName
                        End If
                        fullAssemblyName = CMod.CurrentPart.AssemblyPtr.Name
                    End If
                    Dim pr As New PaRt : pr.create_part(fullObjName, fullAssemblyName, "")
                Else
                    ' Assemblies are loaded before parts, in that order.
                    LoadAssembliesFromDB(errorCheckFrozen)
                    LoadPartsFromDB(errorCheckFrozen)
                End If
                ' Fallback when no current part was set. This requires Assemblies(0) to hold at
                ' least one part by now, or indexing throws into the outer Catch.
                If CMod.CurrentPart Is Nothing Then CMod.CurrentPart = CMod.Assemblies(0).PaRts(0)
                Dim t5 As Date = Now()
                'Load Solids
                LoadSolidsFromDB(errorCheckFrozen, solConcat, objName)
                Dim t6 As Date = Now()
                ' Drawing is enabled for just this one call so that highlights are cleared once
                ' the solids exist, then suppressed again for the remaining loaders.
                LoadingSoDontDraw = False
                Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
                LoadingSoDontDraw = True

                If Not lblLoading Is Nothing Then
                    lblLoading.Controls(0).Text = "Loading BCs..."
                    User.DoEvents()
                End If
                Dim t7 As Date = Now()
                'Load BCs
                LoadBCsFromDB(errorCheckFrozen)
                Dim t8 As Date = Now()
                If Not lblLoading Is Nothing Then
                    lblLoading.Controls(0).Text = "Loading Links..."
                    User.DoEvents()
                End If
                'Load Links
                LoadLinksFromDB(errorCheckFrozen)
                If Not lblLoading Is Nothing Then
                    lblLoading.Controls(0).Text = "Loading Sensors, Groups..."
                    User.DoEvents()
                End If
                'Load Vias
                Try
                    LoadViasFromDB(errorCheckFrozen)
                Catch ex As Exception
                    User.PrintWarn("Vias not loaded correctly. " & strErr & ex.Message & ex.StackTrace)
                End Try
                'Load Sensors
                LoadSensorsFromDB(errorCheckFrozen)
                Dim t9 As Date = Now()
                'Load Groups
                LoadGroupsFromDB(errorCheckFrozen)
                'Load Board Layers
                Try
                    ' Board layers are wrapped the same way as vias; a failure only warns.
                    LoadBoardLayersFromDB(errorCheckFrozen)
                Catch ex As Exception
                    User.PrintWarn("Board Layer Information not loaded correctly. " & strErr & ex.Message & ex.StackTrace)
                End Try
                ' The block below only runs when the imported file's units differ. It gathers the
                ' tables and functions hanging off the affected BCs, then warns about each table
                ' and function whose units may no longer match.
                If blnVarUnitChange Then
                    Dim lstVariableTables As New List(Of GlbBC.VarTable)
                    Dim lstVariableFunctions As New List(Of GlbBC.VarFunct)
                    Dim lstConstantTables As New List(Of GlbBC.VarTable)
                    Dim lstConstantFunctions As New List(Of GlbBC.VarFunct)
                    'get all the tables and functions used by bcs whose unit has changed
                    For Each bc As GlbBC.BC In CMod.BCs_List
                        'Skip bcs that don't use a unit that has changed
                        If TypeOf bc Is BCTemp.Temperature AndAlso blnTempCnv Then
                        ElseIf TypeOf bc Is BCHeatFlux.HeatFlux AndAlso blnHfluxCnv Then
                        ElseIf TypeOf bc Is BCHeatedVolume.HeatedVolume AndAlso blnPowCnv Then
                        ElseIf TypeOf bc Is BCVelocity.Velocity AndAlso blnVelCnv Then
                        ElseIf TypeOf bc Is BCCurrent.Current AndAlso blnCurrCnv Then
                        ElseIf TypeOf bc Is BCVoltage.Voltage AndAlso blnVoltCnv Then
                        ElseIf TypeOf bc Is BCResist.Resistance AndAlso blnResCnv Then
                        ElseIf TypeOf bc Is BCPointSource.PointSource Then
                        ElseIf TypeOf bc Is BCConvection.Convection Then
                        Else
                            ' The empty ElseIf branches act as a filter. A BC continues only if
                            ' its type's unit changed, or if it is a point source or convection
                            ' BC; those two are examined further below.
                            Continue For
                        End If
                        ' blnVar decides whether the BC's DefVal tables and functions are
                        ' collected at the end of the loop body.
                        Dim blnVar As Boolean = True
                        If TypeOf bc Is BCPointSource.PointSource Then
                            Dim pointsrc As BCPointSource.PointSource = bc
                            ' A point source counts only when the unit matching its SourceSW type
                            ' has changed. Otherwise blnVar is cleared and its DefVal is skipped.
                            If pointsrc.SourceSW = BCPointSource.PSrcTypeEnum.Current AndAlso blnCurrCnv Then
                            ElseIf pointsrc.SourceSW = BCPointSource.PSrcTypeEnum.Heat AndAlso blnPowCnv Then
                            ElseIf pointsrc.SourceSW = BCPointSource.PSrcTypeEnum.Temperature AndAlso blnTempCnv Then
                            ElseIf pointsrc.SourceSW = BCPointSource.PSrcTypeEnum.Voltage AndAlso blnVoltCnv Then
                            Else : blnVar = False
                            End If
                        ElseIf TypeOf bc Is BCConvection.Convection Then
                            ' A convection BC never contributes its DefVal. Only its Tamb tables
                            ' and functions are collected, and only when TambSW = 1 and the
                            ' temperature unit changed.
                            blnVar = False
                            Dim conv As BCConvection.Convection = bc
                            'skip for table unit changes if tamb sw is not table.
                            If conv.TambSW = 1 AndAlso blnTempCnv Then
                                For Each table As GlbBC.VarTable In conv.Tamb.Tables
                                    lstConstantTables.Add(table)
                                Next
                                For Each func As GlbBC.VarFunct In conv.Tamb.Functs
                                    lstConstantFunctions.Add(func)
                                Next
                            End If
                        End If
                        ' Collects the DefVal tables and functions into the constant lists only
                        ' when DataSW = 1. These lists decide the numTypesBCs = 1 warnings below.
                        If blnVar AndAlso bc.DefVal.DataSW = 1 Then
                            For Each table As GlbBC.VarTable In bc.DefVal.Tables
                                lstConstantTables.Add(table)
                            Next
                            For Each func As GlbBC.VarFunct In bc.DefVal.Functs
                                lstConstantFunctions.Add(func)
                            Next
                        End If
                    Next
                    ' Each table can receive two warnings. The first is for dependence on
                    ' temperature or on X/Y/Z when that unit changed. The second comes from its BC
                    ' associations.
                    For Each table As GlbBC.VarTable In CMod.Tables
                        'If the temp unit has changed and the table is temp dependent, 
                        'warn the user. Same with length 
                        If table.IV1 = GlbBC.VarTable.TableEnum.Temp AndAlso blnTempCnv Then
                            User.PrintWarn("Table " & table.Name & " is temperature dependent and the temperature unit has changed. " & _
                                "Make sure the values for the table are correct if you end up using this table.")
                            warningSolidTemp = True
                        ElseIf blnLngthCnv AndAlso (table.IV1 = GlbBC.VarTable.TableEnum.X OrElse table.IV1 = GlbBC.VarTable.TableEnum.Y _
                                    OrElse table.IV1 = GlbBC.VarTable.TableEnum.Z) Then
                            User.PrintWarn("Table " & table.Name & " is length dependent and the length unit has changed. " & _
                            "Make sure the values for the table are correct if you end up using this table.")
                            warningSolidTemp = True

                        End If
                        'check for table used by a certain parameter more than once
                        If lstVariableTables.Contains(table) Then
                            Dim bcString As String = ""
                            For Each bc As GlbBC.BC In table.lstAssocBCs
                                bcString &= bc.GetType().Name & " " & bc.Name & ", "
                            Next
                            warningSolidTemp = True
                            User.PrintWarn("Table " & table.Name & " is one of multiple table/functions used by a certain BC. " & _
                                    "Make sure the units for the table are correct if you end up using this table. " & _
                                    "It's associated to these BCs: " & bcString)

                        Else
                            ' numTypesBCs of 0 warns that the table is unassociated and 2 warns
                            ' about mixed BC types. A value of 1 warns only if the table was
                            ' collected from a DefVal or Tamb above. Any other value produces no
                            ' association warning.
                            Select Case table.numTypesBCs
                                Case 0
                                    warningSolidTemp = True
                                    User.PrintWarn("Table " & table.Name & " is associated to nothing. Make sure the units for the table are " & _
                                        "correct if you end up using this table.")
                                Case 2
                                    'check for table used by more than one types of bc
                                    Dim bcString As String = ""
                                    For Each bc As GlbBC.BC In table.lstAssocBCs
                                        bcString &= bc.GetType().Name & " " & bc.Name & ", "
                                    Next
                                    warningSolidTemp = True
                                    User.PrintWarn("Table " & table.Name & " is associated to more than one type of BC. Make sure these " & _
                                        "tables are in the correct unit. These are the BCs: " & bcString)
                                Case 1
                                    'check table for a constant bc used by more than one thing
                                    If lstConstantTables.Contains(table) Then
                                        Dim bcString As String = ""
                                        For Each bc As GlbBC.BC In table.lstAssocBCs
                                            bcString &= bc.GetType().Name & " " & bc.Name & ", "
                                        Next
                                        warningSolidTemp = True
                                        User.PrintWarn("Table " & table.Name & " is associated to this BC: " & bcString & ". Make sure the values " & _
                                            "are for the correct unit.")
                                    End If
                            End Select
                        End If
                    Next
                    ' Same two-stage check as the tables loop, applied to functions through IndVar
                    ' instead of IV1.
                    For Each func As GlbBC.VarFunct In CMod.Functions
                        'If the temp unit has changed and the function is temp dependent, 
                        'warn the user. Same with length 
                        If func.IndVar = GlbBC.VarFunct.FuncEnum.Temp AndAlso blnTempCnv Then
                            User.PrintWarn("Function " & func.Name & " is temperature dependent and the temperature unit has " & _
                            "changed. Make sure the values for the function are correct if you end up using this function.")
                            warningSolidTemp = True
                        ElseIf blnLngthCnv AndAlso (func.IndVar = GlbBC.VarFunct.FuncEnum.X OrElse func.IndVar = GlbBC.VarFunct.FuncEnum.Y _
                                OrElse func.IndVar = GlbBC.VarFunct.FuncEnum.Z) Then
                            User.PrintWarn("Function " & func.Name & " is length dependent and the length unit has changed. " & _
                            "Make sure the values for the function are correct if you end up using this function.")
                            warningSolidTemp = True
                        End If
                        'check for function used by a certain parameter more than once
                        If lstVariableFunctions.Contains(func) Then
                            Dim bcString As String = ""
                            For Each bc As GlbBC.BC In func.lstAssocBCs
                                bcString &= bc.GetType().Name & " " & bc.Name & ", "
                            Next
                            warningSolidTemp = True
                            User.PrintWarn("Function " & func.Name & " is one of multiple table/functions used by a certain BC. " & _
                                    "Make sure the units for the function are correct if you end up using this function. " & _
                                    "It's associated to these BCs: " & bcString)
                        Else
                            ' Same case meanings as for tables: 0 unassociated, 2 mixed BC types,
                            ' 1 warns only if the function was collected into
                            ' lstConstantFunctions. Other counts stay silent.
                            Select Case func.numTypesBCs
                                Case 0
                                    warningSolidTemp = True
                                    User.PrintWarn("Function " & func.Name & " is associated to nothing. Make sure the units for the function are " & _
                                        "correct if you end up using this function.")
                                Case 2
                                    'check for function used by more than one types of bc
                                    Dim bcString As String = ""
                                    For Each bc As GlbBC.BC In func.lstAssocBCs
                                        bcString &= bc.GetType().Name & " " & bc.Name & ", "
                                    Next
                                    warningSolidTemp = True
                                    User.PrintWarn("Function " & func.Name & " is associated to more than one type of BC. Make sure the " & _
                                        "units are correct. These are the BCs: " & bcString)
                                Case 1
                                    If lstConstantFunctions.Contains(func) Then
                                        Dim bcString As String = ""
                                        For Each bc As GlbBC.BC In func.lstAssocBCs
                                            bcString &= bc.GetType().Name & " " & bc.Name & ", "
                                        Next
                                        warningSolidTemp = True
                                        User.PrintWarn("Function " & func.Name & " is associated to this BC: " & bcString & ". " & _
                                            "Make sure the values are for the correct unit.")
                                    End If
                            End Select
                        End If
                    Next
                End If
                ' incMultiFuncLevel and decMultiFuncLevel bracket the coordinate frame change
                ' below as one grouped operation.
                User.incMultiFuncLevel()
                'move global coord origin back
                Dim c As GlbBlk.CoordFrame = CMod.CoordFrames(CMod.CoordFrames.Count - 1)
                Dim tmpx, tmpy, tmpz As String
                tmpx = c.X : tmpy = c.Y : tmpz = c.Z
                c.X = 0 : c.Y = 0 : c.Z = 0
                c.modify_coord_frame(c.Name, tmpx, tmpy, tmpz, c.Xdir, c.Ydir)
                User.decMultiFuncLevel()
                If Not lblLoading Is Nothing Then
                    ' Closing the progress form here disposes it, which is what the IsDisposed
                    ' check in Finally relies on.
                    lblLoading.Close()
                End If
                ' The summary lists each changed unit. For example, temperature and length changed
                ' gives "Temperature, Length, ", with the trailing separator kept, since only
                ' Resistance has none.
                If warningSolidTemp Then
                    Dim strUnit As String = ""
                    If blnTempCnv Then strUnit = strUnit & "Temperature, "
                    If blnLngthCnv Then strUnit = strUnit & "Length, "
                    If blnHfluxCnv Then strUnit = strUnit & "Heat Flux, "
                    If blnPowCnv Then strUnit = strUnit & "Power, "
                    If blnVelCnv Then strUnit = strUnit & "Velocity, "
                    If blnCurrCnv Then strUnit = strUnit & "Current, "
                    If blnVoltCnv Then strUnit = strUnit & "Voltage, "
                    If blnResCnv Then strUnit = strUnit & "Resistance"
                    User.PrintWarn("See session window for warnings encountered with " & _
                          "functions/tables imported. Make sure values are correct because the " & _
                          "following units changed: " & strUnit, MsgBoxStyle.Exclamation)
                End If
                ' Exit Sub inside the Try still runs the Finally block, so the cleanup and forced
                ' redraw happen on success as well.
                Exit Sub
            Catch ex As Exception
                User.PrintErr(ex, False)
            Finally
                ' Guards against closing the form a second time after it was already closed and
                ' disposed on the success path.
                If Not lblLoading Is Nothing AndAlso Not lblLoading.IsDisposed Then lblLoading.Close()
                LoadingSoDontDraw = False
                User.errorCheckAll = True
                Draw_Model(DrawEnum.Force_Draw, True, Draw2DWindow.All, True)
            End Try
        End Sub
        ''' <summary>
        ''' Reads only the stored version into CMod.Version_ReadIn. The Model table is filled
        ''' through a chain of fallback queries, tried in order: Fill, FillByWOsplitAirSolid,
        ''' FillByModelWOversion, FillByModelWOradMinMax. If the last one also throws, the exception
        ''' reaches the caller's Catch.
        ''' </summary>
        Private Sub LoadModelVersionFromDB()
            'answers version as a string: i.e. "3.241"
            Dim modelTableAdapter As New dsEFloTableAdapters.ModelTableAdapter()
            ' The adapter reads through the shared connection MDI3D.OleDbConnection2, not through
            ' the file name, so that connection must already point at the file being imported.
            modelTableAdapter.Connection = MDI3D.OleDbConnection2
            Dim modelDataTable As New dsEFlo.ModelDataTable()
            Dim blnSplitAirSolid As Boolean = True
            Try
                ' The inner Try handles the first fallback; the outer Catch only runs when both
                ' Fill and FillByWOsplitAirSolid have thrown.
                Try
                    modelTableAdapter.Fill(modelDataTable)
                Catch ex As Exception
                    blnSplitAirSolid = False
                    modelTableAdapter.FillByWOsplitAirSolid(modelDataTable)
                End Try
            Catch ex As Exception
                Try
                    modelTableAdapter.FillByModelWOversion(modelDataTable)
                Catch ex2 As Exception
                    modelTableAdapter.FillByModelWOradMinMax(modelDataTable)
                End Try
            End Try
            ' With several rows, the last row's version wins. If reading Version throws, "4.0.21"
            ' is used instead.
            For Each model As dsEFlo.ModelRow In modelDataTable
                Try : CMod.Version_ReadIn = model.Version
                Catch ex As Exception : CMod.Version_ReadIn = "4.0.21"
                End Try
            Next
        End Sub
        ''' <summary>
        ''' Builds a new Model per row of the Model table, using the same fallback chain of Fill
        ''' queries as LoadModelVersionFromDB. It then copies solver switches, voltage iteration
        ''' settings, transient times, mesh settings and version onto CMod. Reads of columns that
        ''' may be absent are each wrapped in their own Try, so a missing column leaves the default
        ''' or earlier value in place.
        ''' </summary>
        Private Sub LoadModelFromDB(ByVal fileName As String)
            'NOTE:  REQUIRES THAT THE ESTK VERSION DETERMINATION BE MADE FIRST.
            'LOADS THE MODEL TABLE INTO A DATASET.
            'SETS BOOLEAN STATEMENT SO THAT THE MODEL
            'DATASET CAN BE PASSED INTO THE POPULATE
            'TRANSIENT STATEMENT AFTER 3.22w!!!
            'MUST USE THE TRANSIENT TABLE FOR THIS INFORMATION FOR
            'VERSIONS BEFORE 3.22w.
            Dim modelTableAdapter As New dsEFloTableAdapters.ModelTableAdapter()
            modelTableAdapter.Connection = MDI3D.OleDbConnection2
            Dim modelDataTable As New dsEFlo.ModelDataTable()
            Dim blnSplitAirSolid As Boolean = True
            Try
                Try
                    modelTableAdapter.Fill(modelDataTable)
                Catch ex As Exception
                    'LOADS MODEL DATA FOR ALL VERSIONS OLDER THAN 3.39x
                    blnSplitAirSolid = False
                    modelTableAdapter.FillByWOsplitAirSolid(modelDataTable)
                End Try
            Catch ex As Exception
                Try
                    modelTableAdapter.FillByModelWOversion(modelDataTable)
                Catch ex2 As Exception
                    modelTableAdapter.FillByModelWOradMinMax(modelDataTable)
                End Try
            End Try
            For Each model As dsEFlo.ModelRow In modelDataTable
                Dim model1 As New Model()
                ' Gravity is switched on exactly when the stored magnitude is non-zero.
                If model.Gravity_Magnitude = 0 Then
                    model1.ModelVars.GravSW = False
                Else
                    model1.ModelVars.GravSW = True
                End If

                ' Defaults that stay in effect when RadMin or RadMax cannot be read, as with the
                ' query that omits those columns.
                Dim radMin As Single = 0.004 : Dim radMax As Single = 999
                Try
                    radMin = model.RadMin : radMax = model.RadMax
                Catch ex As Exception
                End Try

                ' create_model receives the gravity switch derived above, plus radMin and radMax,
                ' which may still be the defaults. Tolerance is converted to Double first.
                model1.create_model(fileName, model._3D, model.Transient, model.Turbulent, _
                model.Initial_Temperature, model1.ModelVars.GravSW, _
                model.Gravity_Magnitude, model.Gravity_X_Vector, model.Gravity_Y_Vector, _
                model.Gravity_Z_Vector, model.Electrical, model.Reference_Voltage, model.Radiation, radMin, radMax, CDbl(model.Tolerance))

                CMod.ModelVars.SwCFD = model.CFD
                CMod.ModelVars.SwFrozen = model.Frozen
                CMod.ModelVars.FlgRst = model.FlgRestart
                CMod.ModelVars.SwPost = model.PostResult
                Try
                    ' blnSplitAirSolid is True only when the first Fill succeeded. Every fallback
                    ' path clears it before running, so SplitAirSolid is read only when the full
                    ' query was used.
                    If blnSplitAirSolid Then CMod.ModelVars.blnSplitAirSolid = model.SplitAirSolid
                Catch ex As Exception
                End Try
                CMod.IStpVolt = model.IterStepVolt
                CMod.TmxVolt = model.TmaxVolt
                CMod.time_start = model.TransStartTime
                CMod.time_end = model.TransEndTime
                Try
                    ' A fresh Mesh replaces any existing one before the reads. If a mesh column
                    ' fails, the remaining mesh fields keep the new object's defaults rather than
                    ' the old values.
                    CMod.MeshProperties = New GlbMsh.Mesh()
                    CMod.MeshProperties.Dxlo = model.MeshDxLo
                    CMod.MeshProperties.Dxhi = model.MeshDxHi
                    CMod.MeshProperties.Dxmx = model.MeshDxMx
                    CMod.MeshProperties.Grade = model.MeshGrade
                Catch ex As Exception
                End Try
                ' Same version rule as LoadModelVersionFromDB: the last row wins, with "4.0.21"
                ' used when Version cannot be read.
                Try : CMod.Version_ReadIn = model.Version
                Catch ex As Exception : CMod.Version_ReadIn = "4.0.21"
                End Try
            Next
        End Sub
    End Class
End Module
