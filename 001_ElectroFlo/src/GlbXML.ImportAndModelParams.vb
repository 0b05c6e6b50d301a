' Loads a model read from an XML file into the shared global model, GlbModelE.EMod. ImportFromXML
' runs the whole import in a fixed order: units, materials, correlations, coordinate frames,
' functions and tables, then either the file's assemblies and parts or one new part, then solids,
' nodes, boundary conditions, links, vias, sensors, groups and board layers. After loading it can
' warn about tables and functions whose units may no longer match. LoadBCsFromDB loads each
' boundary-condition kind in turn. The remaining routines copy model, output, solver and transient
' settings from the DBModel onto EMod, and they write global state rather than return values.
Option Strict Off
Option Explicit On
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.Globals.Instance
Imports ElectroFlo.GlbMat
Imports ElectroFlo.GlbCorr
Imports ElectroFlo.GlbModelE.EModel
Imports ElectroFlo.GlbBC

Partial Public Module GlbXML


    ''' <summary>
    ''' Everything in dbMod is merged into the current model. offSetX/Y/Z, glbXDir, glbYDir and
    ''' objName go to the coordinate-frame loader, and varsString goes to the function loader.
    ''' impType Part wraps the geometry in a new part named objName. Any exception thrown by a step
    ''' that is not wrapped is reported by the outer Catch, and every later step is skipped. The
    ''' Finally block still restores drawing and redraws.
    ''' </summary>
    Public Sub ImportFromXML(ByVal dbMod As DBModel, ByVal fileName As String, Optional ByVal showForm As Boolean = True, Optional ByVal offSetX As Double = 0, Optional ByVal offSetY As Double = 0, Optional ByVal offSetZ As Double = 0, Optional ByVal glbXDir As String = "X+", Optional ByVal glbYDir As String = "Y+", Optional ByVal impType As ImportType = ImportType.All, Optional ByVal objName As String = "", Optional ByVal solConcat As String = "", Optional ByVal varsString As String = "")
        Dim frmProgress As Form = Nothing
        Try
            Dim blnWarn As Boolean = False
            ' The file name is kept in module-level state before any loader runs.
            m_fileName_ = fileName
            Dim strMsg As String = ""
            Dim blnImport As Boolean = True
            GlbDefinition.User.errorCheckName = True
            ' Drawing is held off for the whole load. The Finally block sets this back to False,
            ' so a failed import does not leave drawing disabled.
            GlbDrawE.LoadingSoDontDraw = True
            ' The shared name dictionary is emptied so entries from an earlier import do not carry
            ' into this one.
            dicNames.Clear()
            Dim dtTime As Date = Now
            Dim lblProgress As Label = Nothing
            ' The progress form is only created when showForm is set. The label is its only
            ' control, which is why later updates can address it as Controls(0).
            If showForm Then
                frmProgress = New Form
                lblProgress = New Label
                lblProgress.Width = frmProgress.Width
                lblProgress.Text = "Importing File..."
                frmProgress.Controls.Add(lblProgress)
                frmProgress.Text &= fileName
                frmProgress.TopMost = True
                frmProgress.Show()
                GlbDefinition.User.DoEvents()
            End If
            ' The version read from the file is stored on the model before units or any objects
            ' are loaded.
            GlbModelE.EMod.Version_ReadIn = dbMod.Version
            ' The unit-change flags tested after loading (blnVarUnitChange, blnTempCnv,
            ' blnLngthCnv and the others) are module-level and are not assigned anywhere in this
            ' routine.
            LoadUnitsFromDBImport(dbMod)
            If frmProgress IsNot Nothing Then
                frmProgress.Controls(0).Text = "Loading Materials, Functions, Tables..."
                GlbDefinition.User.DoEvents()
            End If
            dtTime = Now
            LoadMaterialsFromModel("0", dbMod.materials, blnImport)
            dtTime = Now
            LoadCorrelationsFromDB("0", dbMod.correlations, blnImport)
            ' The coordinate frames receive the caller's origin offsets, axis directions and
            ' objName. Functions and tables are loaded next, ahead of the geometry and boundary
            ' conditions.
            LoadCoordFramesFromDB(dbMod, blnImport, offSetX, offSetY, offSetZ, glbXDir, glbYDir, objName)
            LoadFunctionsFromDB(dbMod, blnImport, varsString)
            LoadTablesFromDB(dbMod, blnImport)
            If frmProgress IsNot Nothing Then
                frmProgress.Controls(0).Text = "Loading Assemblies, Parts, Solids..."
                GlbDefinition.User.DoEvents()
            End If
            dtTime = Now
            ' For a Part import the file's assemblies and parts are not read. A single new part is
            ' created instead, using objName after forceValidName has been applied.
            If impType = ImportType.Part Then
                GlbDefinition.User.forceValidName(objName)
                Dim partName As String = objName
                Dim asmName As String = ""
                ' If the model has no assembly yet, a "Global" assembly is created through
                ' create_assembly_and_part so the new part has a parent.
                If GlbModelE.EMod.Assemblies.Count = 0 Then
                    Dim newAsm As New GlbAssembly.Assembly
                    newAsm.create_assembly_and_part("Global", "")
                End If
                ' asmName stays empty when there is no current part or the current part has no
                ' assembly.
                If GlbModelE.EMod.CurrentPart IsNot Nothing AndAlso GlbModelE.EMod.CurrentPart.AssemblyPtr IsNot Nothing Then
                    ' Name clash: if objName is already a part in the current assembly, an index
                    ' suffix is added. For example, an existing "Board" becomes "Board_" followed
                    ' by getNextNameIndex's result. objName itself changes, so LoadSolidsFromDB
                    ' later receives the suffixed name.
                    If GlbDefinition.User.ObjectExistsInList(objName, GlbModelE.EMod.CurrentPart.AssemblyPtr.PaRts) Then
                        objName = objName & "_" & CStr(GlbDefinition.User.getNextNameIndex(objName & "_", GlbModelE.EMod.CurrentPart.AssemblyPtr.PaRts))
                        partName = objName
                    End If
                    asmName = GlbModelE.EMod.CurrentPart.AssemblyPtr.Name
                End If
                Dim newPart As New GlbAssembly.PaRtE
                newPart.create_part(partName, asmName, "")
                newPart.CompFileName = fileName
            Else
                LoadAssembliesFromModel(dbMod, blnImport)
                LoadPartsFromModel(dbMod, blnImport)
            End If
            ' Fallback to the first part of the first assembly. This needs at least one assembly
            ' holding at least one part, otherwise indexing throws and the outer Catch ends the
            ' import.
            If GlbModelE.EMod.CurrentPart Is Nothing Then
                GlbModelE.EMod.CurrentPart = GlbModelE.EMod.Assemblies(0).PaRts(0)
            End If
            dtTime = Now
            ' Solids are loaded only after parts exist and a current part is set. solConcat and
            ' the possibly renamed objName are passed through.
            LoadSolidsFromDB(dbMod, blnImport, solConcat, objName)
            dtTime = Now
            ' Drawing is enabled just long enough to clear highlights, then suppressed again for
            ' the nodes, boundary conditions and the rest.
            GlbDrawE.LoadingSoDontDraw = False
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
            GlbDrawE.LoadingSoDontDraw = True
            LoadNodesFromDB(dbMod, blnImport)
            If frmProgress IsNot Nothing Then
                frmProgress.Controls(0).Text = "Loading BCs..."
                GlbDefinition.User.DoEvents()
            End If
            dtTime = Now
            LoadBCsFromDB(dbMod, blnImport)
            dtTime = Now
            If frmProgress IsNot Nothing Then
                frmProgress.Controls(0).Text = "Loading Links..."
                GlbDefinition.User.DoEvents()
            End If
            LoadLinksFromDB(dbMod, blnImport)
            If frmProgress IsNot Nothing Then
                frmProgress.Controls(0).Text = "Loading Sensors, Groups..."
                GlbDefinition.User.DoEvents()
            End If
            ' Vias and board layers are each wrapped so that a failure only prints a warning and
            ' the import continues. Links, sensors and groups have no wrapper and abort the
            ' remaining steps on failure.
            Try
                LoadViasFromDB(dbMod, blnImport)
            Catch exVias As Exception
                GlbDefinition.User.PrintWarn("Vias not loaded correctly. " & strMsg & exVias.Message & exVias.StackTrace)
            End Try
            LoadSensorsFromDB(dbMod, blnImport)
            dtTime = Now
            LoadGroupsFromDB(dbMod, blnImport)
            Try
                LoadBoardLayersFromDB(dbMod, blnImport)
            Catch exLayers As Exception
                GlbDefinition.User.PrintWarn("Board Layer Information not loaded correctly. " & strMsg & exLayers.Message & exLayers.StackTrace)
            End Try
            ' Unit-change review. First, the tables and functions feeding boundary conditions
            ' whose quantity's unit changed are collected. Then every model table and function is
            ' checked and warnings are printed to the session.
            If blnVarUnitChange Then
                Dim lstMultiTables As New List(Of GlbBC.VarTable)
                Dim lstMultiFuncts As New List(Of GlbBC.VarFunct)
                Dim lstUnitTables As New List(Of GlbBC.VarTable)
                Dim lstUnitFuncts As New List(Of GlbBC.VarFunct)
                For Each bcItem As GlbBC.BC In GlbModelE.EMod.BCs_List
                    ' Temperature, heat flux, heated volume, velocity, current, voltage and
                    ' resistance conditions qualify only when their own unit flag is set. Point
                    ' sources and convections qualify whatever the flags are.
                    If (TypeOf bcItem Is BCTemp.Temperature AndAlso blnTempCnv) OrElse (TypeOf bcItem Is BCHeatFlux.HeatFlux AndAlso blnHfluxCnv) OrElse (TypeOf bcItem Is BCHeatedVolume.HeatedVolume AndAlso blnPowCnv) OrElse (TypeOf bcItem Is BCVelocity.Velocity AndAlso blnVelCnv) OrElse (TypeOf bcItem Is BCCurrent.Current AndAlso blnCurrCnv) OrElse (TypeOf bcItem Is BCVoltage.Voltage AndAlso blnVoltCnv) OrElse (TypeOf bcItem Is BCResist.Resistance AndAlso blnResCnv) OrElse TypeOf bcItem Is BCPointSource.PointSource OrElse TypeOf bcItem Is BCConvection.Convection Then
                        Dim blnUseDefVal As Boolean = True
                        ' For a convection, DefVal is ignored. Its ambient-temperature tables and
                        ' functions are collected only when TambSW is 1 and the temperature unit
                        ' changed.
                        If TypeOf bcItem Is BCConvection.Convection Then
                            blnUseDefVal = False
                            Dim conv As BCConvection.Convection = DirectCast(bcItem, BCConvection.Convection)
                            If conv.TambSW = 1 AndAlso blnTempCnv Then
                                For Each tbl As GlbBC.VarTable In conv.Tamb.Tables
                                    lstUnitTables.Add(tbl)
                                Next
                                For Each fn As GlbBC.VarFunct In conv.Tamb.Functs
                                    lstUnitFuncts.Add(fn)
                                Next
                            End If
                        End If
                        ' Only when DefVal.DataSW equals 1 are the condition's value tables and
                        ' functions collected.
                        If blnUseDefVal AndAlso bcItem.DefVal.DataSW = 1 Then
                            For Each tbl As GlbBC.VarTable In bcItem.DefVal.Tables
                                lstUnitTables.Add(tbl)
                            Next
                            For Each fn As GlbBC.VarFunct In bcItem.DefVal.Functs
                                lstUnitFuncts.Add(fn)
                            Next
                        End If
                    End If
                Next
                ' Temperature dependence is checked before length because of the ElseIf. For
                ' example, a table whose IV1 is Temp, when only the length unit changed, fails the
                ' first test, fails the X/Y/Z test and gets no dependence warning.
                For Each tbl As GlbBC.VarTable In GlbModelE.EMod.Tables
                    If tbl.IV1 = GlbBC.VarTable.TableEnum.Temp AndAlso blnTempCnv Then
                        GlbDefinition.User.PrintWarn("Table " & tbl.Name & " is temperature dependent and the temperature unit has changed. Make sure the values for the table are correct if you end up using this table.")
                        blnWarn = True
                    ElseIf blnLngthCnv Then
                        If tbl.IV1 = GlbBC.VarTable.TableEnum.X OrElse tbl.IV1 = GlbBC.VarTable.TableEnum.Y OrElse tbl.IV1 = GlbBC.VarTable.TableEnum.Z Then
                            GlbDefinition.User.PrintWarn("Table " & tbl.Name & " is length dependent and the length unit has changed. Make sure the values for the table are correct if you end up using this table.")
                            blnWarn = True
                        End If
                    End If
                    If lstMultiTables.Contains(tbl) Then
                        Dim strBCs As String = ""
                        For Each assocBC As GlbBC.BC In tbl.lstAssocBCs
                            strBCs = strBCs & assocBC.GetType().Name & " " & assocBC.Name & ", "
                        Next
                        blnWarn = True
                        GlbDefinition.User.PrintWarn("Table " & tbl.Name & " is one of multiple table/functions used by a certain BC. Make sure the units for the table are correct if you end up using this table. It's associated to these BCs: " & strBCs)
                    Else
                        ' Association count. 0 warns that the table is unused. 2 warns about mixed
                        ' condition types. 1 warns only if the table was collected above as
                        ' feeding a condition whose unit changed. Any other count gets no warning,
                        ' because there is no Case Else.
                        Select Case tbl.numTypesBCs
                            Case 0
                                blnWarn = True
                                GlbDefinition.User.PrintWarn("Table " & tbl.Name & " is associated to nothing. Make sure the units for the table are correct if you end up using this table.")
                            Case 2
                                Dim strBCs As String = ""
                                ' The listing is built as "TypeName Name, " per associated
                                ' condition and keeps its trailing separator.
                                For Each assocBC As GlbBC.BC In tbl.lstAssocBCs
                                    strBCs = strBCs & assocBC.GetType().Name & " " & assocBC.Name & ", "
                                Next
                                blnWarn = True
                                GlbDefinition.User.PrintWarn("Table " & tbl.Name & " is associated to more than one type of BC. Make sure these tables are in the correct unit. These are the BCs: " & strBCs)
                            Case 1
                                If lstUnitTables.Contains(tbl) Then
                                    Dim strBCs As String = ""
                                    For Each assocBC As GlbBC.BC In tbl.lstAssocBCs
                                        strBCs = strBCs & assocBC.GetType().Name & " " & assocBC.Name & ", "
                                    Next
                                    blnWarn = True
                                    GlbDefinition.User.PrintWarn("Table " & tbl.Name & " is associated to this BC: " & strBCs & ". Make sure the values are for the correct unit.")
                                End If
                        End Select
                    End If
                Next
                ' Functions go through the same checks as tables, using IndVar in place of IV1,
                ' with FuncEnum values and the collected function list.
                For Each fn As GlbBC.VarFunct In GlbModelE.EMod.Functions
                    If fn.IndVar = GlbBC.VarFunct.FuncEnum.Temp AndAlso blnTempCnv Then
                        GlbDefinition.User.PrintWarn("Function " & fn.Name & " is temperature dependent and the temperature unit has changed. Make sure the values for the function are correct if you end up using this function.")
                        blnWarn = True
                    ElseIf blnLngthCnv Then
                        If fn.IndVar = GlbBC.VarFunct.FuncEnum.X OrElse fn.IndVar = GlbBC.VarFunct.FuncEnum.Y OrElse fn.IndVar = GlbBC.VarFunct.FuncEnum.Z Then
                            GlbDefinition.User.PrintWarn("Function " & fn.Name & " is length dependent and the length unit has changed. Make sure the values for the function are correct if you end up using this function.")
                            blnWarn = True
                        End If
                    End If
                    If lstMultiFuncts.Contains(fn) Then
                        Dim strBCs As String = ""
                        For Each assocBC As GlbBC.BC In fn.lstAssocBCs
                            strBCs = strBCs & assocBC.GetType().Name & " " & assocBC.Name & ", "
                        Next
                        blnWarn = True
                        GlbDefinition.User.PrintWarn("Function " & fn.Name & " is one of multiple table/functions used by a certain BC. Make sure the units for the function are correct if you end up using this function. It's associated to these BCs: " & strBCs)
                    Else
                        ' Same count rule as for tables: 0 is unused, 2 is mixed types, 1 warns
                        ' only if the function is in lstUnitFuncts.
                        Select Case fn.numTypesBCs
                            Case 0
                                blnWarn = True
                                GlbDefinition.User.PrintWarn("Function " & fn.Name & " is associated to nothing. Make sure the units for the function are correct if you end up using this function.")
                            Case 2
                                Dim strBCs As String = ""
                                For Each assocBC As GlbBC.BC In fn.lstAssocBCs
                                    strBCs = strBCs & assocBC.GetType().Name & " " & assocBC.Name & ", "
                                Next
                                blnWarn = True
                                GlbDefinition.User.PrintWarn("Function " & fn.Name & " is associated to more than one type of BC. Make sure the units are correct. These are the BCs: " & strBCs)
                            Case 1
                                If lstUnitFuncts.Contains(fn) Then
                                    Dim strBCs As String = ""
                                    For Each assocBC As GlbBC.BC In fn.lstAssocBCs
                                        strBCs = strBCs & assocBC.GetType().Name & " " & assocBC.Name & ", "
                                    Next
                                    blnWarn = True
                                    GlbDefinition.User.PrintWarn("Function " & fn.Name & " is associated to this BC: " & strBCs & ". Make sure the values are for the correct unit.")
                                End If
                        End Select
                    End If
                Next
            End If
            ' The multi-function level is raised around the frame update and lowered straight
            ' after it.
            GlbDefinition.User.incMultiFuncLevel()
            ' The last coordinate frame must exist: an empty CoordFrames list makes the index -1
            ' and throws. Its origin is saved as strings and zeroed. It is then passed back
            ' through modify_coord_frame with its own name and axis directions, so the frame is
            ' re-set from 0,0,0 to its loaded position.
            Dim lastFrame As GlbBlk.CoordFrame = GlbModelE.EMod.CoordFrames(GlbModelE.EMod.CoordFrames.Count - 1)
            Dim strX As String = CStr(lastFrame.X)
            Dim strY As String = CStr(lastFrame.Y)
            Dim strZ As String = CStr(lastFrame.Z)
            lastFrame.X = 0
            lastFrame.Y = 0
            lastFrame.Z = 0
            lastFrame.modify_coord_frame(lastFrame.Name, strX, strY, strZ, lastFrame.Xdir, lastFrame.Ydir)
            GlbDefinition.User.decMultiFuncLevel()
            If frmProgress IsNot Nothing Then
                frmProgress.Close()
            End If
            ' The closing summary appears only if at least one table or function warning was
            ' printed. It names each changed unit. For example, temperature and length changes
            ' give "Temperature, Length, ", and only Resistance lacks the trailing separator.
            If blnWarn Then
                Dim strUnits As String = ""
                If blnTempCnv Then
                    strUnits &= "Temperature, "
                End If
                If blnLngthCnv Then
                    strUnits &= "Length, "
                End If
                If blnHfluxCnv Then
                    strUnits &= "Heat Flux, "
                End If
                If blnPowCnv Then
                    strUnits &= "Power, "
                End If
                If blnVelCnv Then
                    strUnits &= "Velocity, "
                End If
                If blnCurrCnv Then
                    strUnits &= "Current, "
                End If
                If blnVoltCnv Then
                    strUnits &= "Voltage, "
                End If
                If blnResCnv Then
                    strUnits &= "Resistance"
                End If
                GlbDefinition.User.PrintWarn("See session window for warnings encountered with functions/tables imported. Make sure values are correct because the following units changed: " & strUnits, MsgBoxStyle.Exclamation)
            End If
        Catch ex As Exception
            ' The error is reported and the remaining steps are skipped. The Finally block below
            ' still runs.
            GlbDefinition.User.PrintErr(ex, False, "")
        Finally
            ' The IsDisposed test covers the success path, where the form was already closed
            ' above. Closing a form shown modelessly disposes it.
            If frmProgress IsNot Nothing AndAlso Not frmProgress.IsDisposed Then frmProgress.Close()
            GlbDrawE.LoadingSoDontDraw = False
            GlbDefinition.User.errorCheckAll = True
            ' A forced full redraw runs whether or not the import succeeded, with drawing already
            ' re-enabled.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Force_Draw, True, GlbDrawE.Draw2DWindow.All, True)
        End Try
    End Sub

    ''' <summary>
    ''' Loads each boundary-condition kind in a fixed order. Temperatures, currents, external wires,
    ''' voltages, fans, vents, inlet/outlets and solid resistances are wrapped, so a failure only
    ''' warns and later kinds still load. The unwrapped loaders pass their exceptions to the caller,
    ''' skipping every kind after them; in ImportFromXML that means the outer Catch.
    ''' </summary>
    Public Sub LoadBCsFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        Try
            LoadTemperaturesFromDB(dbMod, blnImport)
        Catch ex As Exception
            GlbDefinition.User.PrintWarn("Unable to Load Temperatures from the database." & ex.Message, MsgBoxStyle.Exclamation)
        End Try
        Try
            LoadCurrentsFromDB(dbMod, blnImport)
        Catch ex As Exception
            GlbDefinition.User.PrintWarn("Unable to Load Currents from the database." & ex.Message, MsgBoxStyle.Exclamation)
        End Try
        Try
            LoadExternalWiresFromDB(dbMod, blnImport)
        Catch ex As Exception
            GlbDefinition.User.PrintWarn("Unable to Load ExternalWires from the database. " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
        LoadHeatedVolumesFromDB(dbMod, blnImport)
        LoadHeatFluxesFromDB(dbMod, blnImport)
        LoadRadiationsFromDB(dbMod, blnImport)
        LoadResistancesFromDB(dbMod, blnImport)
        LoadVelocitiesFromDB(dbMod, blnImport)
        Try
            LoadVoltagesFromDB(dbMod, blnImport)
        Catch ex As Exception
            GlbDefinition.User.PrintWarn("Unable to Load Voltages from the database." & ex.Message, MsgBoxStyle.Exclamation)
        End Try
        LoadConvectionsFromDB(dbMod, blnImport)
        LoadConvectionRegionsFromDB(dbMod, blnImport)
        ' The radiation network is loaded only when opening a model (blnImport False), not when
        ' importing into an existing one.
        If Not blnImport Then
            LoadRadiationNetworkFromDB(dbMod)
        End If
        LoadHeatExchangersFromDB(dbMod, blnImport)
        Try
            LoadFansFromDB(dbMod, blnImport)
        Catch ex As Exception
            GlbDefinition.User.PrintWarn("Unable to Load Fans from the database." & ex.Message, MsgBoxStyle.Exclamation)
        End Try
        Try
            LoadVentsFromDB(dbMod, blnImport)
        Catch ex As Exception
            GlbDefinition.User.PrintWarn("Unable to Load Vents from the database." & ex.Message, MsgBoxStyle.Exclamation)
        End Try
        Try
            LoadInletOutletsFromDB(dbMod, blnImport)
        Catch ex As Exception
            GlbDefinition.User.PrintWarn("Unable to load Inlet/Outlets from the database." & ex.Message, MsgBoxStyle.Exclamation)
        End Try
        Try
            LoadSolidResistancesFromDB(dbMod, blnImport)
        Catch ex As Exception
            GlbDefinition.User.PrintWarn("Unable to load Solid Resistances from the database." & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the model from the file's model parameters, then copies the run switches, voltage
    ''' iteration settings, transient start/end times, mesh settings, colour mode and last input
    ''' location onto EMod.
    ''' </summary>
    Public Sub LoadModelFromDB(ByVal dbMod As DBModel, ByVal fileName As String)
        With dbMod.modelParams
            ' Gravity is switched on by magnitude alone. 0 gives False, any other value (e.g.
            ' 9.81) gives True, and that switch is passed to create_model.
            If dbMod.modelParams.Gravity_Magnitude = 0 Then
                GlbModelE.EMod.ModelVars.GravSW = False
            Else
                GlbModelE.EMod.ModelVars.GravSW = True
            End If
            ' Defaults are used if reading RadMin or RadMax throws. The two reads are sequential,
            ' so if only RadMax fails, the value read for radMin is kept.
            Dim radMin As Single = 0.004F
            Dim radMax As Single = 999.0F
            Try
                radMin = .RadMin
                radMax = .RadMax
            Catch ex As Exception
            End Try
            ' Tolerance goes through CDbl, and a conversion failure here is not caught in this
            ' routine.
            GlbModelE.EMod.create_model(fileName, ._3D, .Transient, .Turbulent, .Initial_Temperature, GlbModelE.EMod.ModelVars.GravSW, .Gravity_Magnitude, .Gravity_X_Vector, .Gravity_Y_Vector, .Gravity_Z_Vector, .Electrical, .Reference_Voltage, .Radiation, radMin, radMax, CDbl(.Tolerance))
            GlbModelE.EMod.RestartFile = .RestartFile
            GlbModelE.EMod.ModelVars.SwCFD = .CFD
            GlbModelE.EMod.ModelVars.SwFrozen = .Frozen
            GlbModelE.EMod.ModelVars.FlgRst = .FlgRestart
            GlbModelE.EMod.ModelVars.SwPost = .PostResult
            GlbModelE.EMod.ModelVars.blnSplitAirSolid = .SplitAirSolid
            GlbModelE.EMod.IStpVolt = .IterStepVolt
            GlbModelE.EMod.TmxVolt = .TmaxVolt
            GlbModelE.EMod.time_start = .TransStartTime
            GlbModelE.EMod.time_end = .TransEndTime
            Try
                ' Any existing mesh settings are replaced by a fresh Mesh. If a read fails
                ' partway, the error is swallowed and the fields set so far are kept.
                GlbModelE.EMod.MeshProperties = New GlbMsh.Mesh
                GlbModelE.EMod.MeshProperties.Dxlo = .MeshDxLo
                GlbModelE.EMod.MeshProperties.Dxhi = .MeshDxHi
                GlbModelE.EMod.MeshProperties.Dxmx = .MeshDxMx
                GlbModelE.EMod.MeshProperties.Grade = .MeshGrade
                GlbModelE.EMod.MeshProperties.MeshVersion = .MeshVersion
            Catch ex As Exception
            End Try
            Try
                ' A ColorType of 0 leaves the current colour mode unchanged. Any other value is
                ' cast to ColorByEnum. A failure here is also swallowed, and it would skip
                ' lastInputRunLocation.
                If .ColorType <> 0 Then
                    GlbDrawE.SetColorType(CType(.ColorType, formColor.ColorByEnum), False)
                End If
                GlbModelE.EMod.lastInputRunLocation = .LastInputReadIn
            Catch ex As Exception
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Copies the output and transient-output switches onto OutputVars and the assembly, circuit,
    ''' material and part choices onto ParaviewVars. Hidden and Solids are set to True whatever the
    ''' file holds.
    ''' </summary>
    Public Sub LoadOutputParamsFromDB(ByVal dbMod As DBModel)
        With dbMod.outputParams
            GlbModelE.EMod.OutputVars.Eps_Turb = .Epsilon
            GlbModelE.EMod.OutputVars.K_Turb = .K
            GlbModelE.EMod.OutputVars.Mu_Turb = .Mu_T
            GlbModelE.EMod.OutputVars.Power = .Power
            GlbModelE.EMod.OutputVars.Pressure = .Pressure
            GlbModelE.EMod.OutputVars.Temperature = .Temperature
            GlbModelE.EMod.OutputVars.Velocity = .Velocity
            GlbModelE.EMod.OutputVars.Voltage = .Voltage
            GlbModelE.EMod.OutputVars.TrEps_Turb = .TrEpsilon
            GlbModelE.EMod.OutputVars.TrK_Turb = .TrK
            GlbModelE.EMod.OutputVars.TrMu_Turb = .TrMu_T
            GlbModelE.EMod.OutputVars.TrPower = .TrPower
            GlbModelE.EMod.OutputVars.TrPressure = .TrPressure
            GlbModelE.EMod.OutputVars.TrTemperature = .TrTemperature
            GlbModelE.EMod.OutputVars.TrVelocity = .TrVelocity
            GlbModelE.EMod.OutputVars.TrVoltage = .TrVoltage
            GlbModelE.EMod.ParaviewVars.Assemblies = .Assemblies
            GlbModelE.EMod.ParaviewVars.Circuits = .Circuits
            GlbModelE.EMod.ParaviewVars.Hidden = True
            GlbModelE.EMod.ParaviewVars.Materials = .Materials
            GlbModelE.EMod.ParaviewVars.Parts = .Parts
            GlbModelE.EMod.ParaviewVars.Solids = True
        End With
    End Sub

    ''' <summary>
    ''' The interval list is replaced, not appended to, so intervals from an earlier model are
    ''' dropped. An empty outputIvls leaves an empty list.
    ''' </summary>
    Public Sub LoadOutputIvlsFromDB(ByVal dbMod As DBModel)
        GlbModelE.EMod.OutputVars.lstOutPrmIvls = New List(Of GlbModelE.EModel.OutPrmIvl)
        For Each dbIvl As DBModel.DBOutputIVL In dbMod.outputIvls
            Dim outIvl As New GlbModelE.EModel.OutPrmIvl
            outIvl.PrintDt = dbIvl.PrintDt
            outIvl.t1 = dbIvl.t1
            outIvl.t2 = dbIvl.t2
            GlbModelE.EMod.OutputVars.lstOutPrmIvls.Add(outIvl)
        Next
    End Sub

    ''' <summary>
    ''' Copies each solver tolerance, iteration limit, relaxation factor and the Details and Graph
    ''' settings straight onto SolverVars, with no range checks.
    ''' </summary>
    Public Sub LoadSolverParamsFromDB(ByVal dbMod As DBModel)
        With dbMod.solverParams
            GlbModelE.EMod.SolverVars.Convergence_Tolerance = .Convergence_Tolerance
            GlbModelE.EMod.SolverVars.Details = .Details
            GlbModelE.EMod.SolverVars.Flow_Tolerance = .Flow_Tolerance
            GlbModelE.EMod.SolverVars.Graph = .Graph
            GlbModelE.EMod.SolverVars.Max_Field_Solver = .Max_Field_Solver
            GlbModelE.EMod.SolverVars.Max_Flow_Iteration = .Max_Flow_Iteration
            GlbModelE.EMod.SolverVars.Max_Iteration = .Max_Iteration
            GlbModelE.EMod.SolverVars.Pressure_Tolerance = .Pressure_Tolerance
            GlbModelE.EMod.SolverVars.Temperature_Tolerance = .Temperature_Tolerance
            GlbModelE.EMod.SolverVars.Velocity_Tolerance = .Velocity_Tolerance
            GlbModelE.EMod.SolverVars.Thermal_Relaxation = .Thermal_Relaxation
            GlbModelE.EMod.SolverVars.Flow_Relaxation = .Flow_Relaxation
        End With
    End Sub

    ''' <summary>
    ''' The transient interval list is replaced on each call, keeping the file's order of Dt, Steps,
    ''' t1 and t2 entries. No overlap or ordering check is made.
    ''' </summary>
    Public Sub LoadTransParamsFromDB(ByVal dbMod As DBModel)
        GlbModelE.EMod.lstTransPrmIvls = New List(Of GlbModelE.EModel.TransPrmIvl)
        For Each dbIvl As DBModel.DBTransIVL In dbMod.transIvls
            Dim transIvl As New GlbModelE.EModel.TransPrmIvl
            transIvl.Dt = dbIvl.Dt
            transIvl.Steps = dbIvl.Steps
            transIvl.t1 = dbIvl.t1
            transIvl.t2 = dbIvl.t2
            GlbModelE.EMod.lstTransPrmIvls.Add(transIvl)
        Next
    End Sub
End Module
