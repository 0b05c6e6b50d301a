' Loads a whole model from a database file into the shared model objects and keeps the state for
' converting imported units. LoadFromDatabase runs a fixed sequence of loader calls, grouped as
' model and solver settings, then materials, functions and tables, then assemblies and parts, then
' solids, BCs and the rest. While it runs it suppresses drawing through GlbDraw.LoadingSoDontDraw
' and can show a small progress form. The unit fields hold a multiplier and offset pair per
' quantity, applied as (value + constant) * multiplier, as ConvertImportedLength does for lengths.
Partial Module GlbDataBase

    Partial Public Class DataBase

#Region "Data Tables"
        ''' <summary>
        ''' Each typed TableAdapter is paired with the typed DataTable of the same BC table that it
        ''' fills or updates.
        ''' </summary>
        Private tblAdapterBC As dsEFloTableAdapters.BCTableAdapter
        Private DTBC As dsEFlo.BCDataTable

        Private tblAdapterBCBlock As dsEFloTableAdapters.BCBlockTableAdapter
        Private DTBCBlock As dsEFlo.BCBlockDataTable

        Private tblAdapterBCSurf As dsEFloTableAdapters.BCSurfTableAdapter
        Private DTBCSurf As dsEFlo.BCSurfDataTable

        Private tblAdapterBCFunct As dsEFloTableAdapters.BCFunctTableAdapter
        Private DTBCFunct As dsEFlo.BCFunctDataTable

        Private tblAdapterBCTable As dsEFloTableAdapters.BCTableTableAdapter
        Private DTBCTable As dsEFlo.BCTableDataTable
#End Region

#Region "Old Variable names dictionary "
        ''' <summary>
        ''' This dictionary file contains the variable names and their replacements
        ''' dictionary("Fluid_Data_Array") will return the new variable name FluidMaterial
        ''' </summary>
        ''' <remarks></remarks>
        Public dicNames As New Dictionary(Of String, String)
#End Region
#Region "DataBase Name"

        ''' <summary>
        ''' Set at the very start of LoadFromDatabase, before any loader runs, so dbName reflects
        ''' the file even if loading later fails.
        ''' </summary>
        Public fileName_ As String

        ''' <summary>
        ''' Recomputed from fileName_ on every read rather than cached, so it follows the last path
        ''' passed to LoadFromDatabase.
        ''' </summary>
        Public ReadOnly Property dbName() As String
            Get
                dbName = GlbDefinition.User.getNameFromFileName(fileName_)
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Some sections are wrapped in their own Try and only print a warning, so loading goes on
        ''' after they fail. An exception from any unwrapped loader (model, materials, assemblies,
        ''' parts, solids, BCs, sensors, groups, key point mesh) skips every later step and reaches
        ''' the outer Catch. The Finally block disposes the form and re-enables drawing in every
        ''' case.
        ''' </summary>
        Public Sub LoadFromDatabase(ByVal fileName As String, Optional ByVal showForm As Boolean = True, Optional ByVal LoadingDefaults As Boolean = False)
            Dim frm As Form = Nothing
            Try
                Dim DTTimeAssemPartSolid As DateTime

                fileName_ = fileName

                ' Appended to each per-section warning below, with text that depends on whether
                ' the defaults database is being loaded.
                Dim extraString As String = ""

                If LoadingDefaults Then
                    extraString = " (Open the default database < Eflo_db.eflo > and then save it to avoid this message) "
                Else
                    extraString = " This may be because the model being loaded is from an older version and does not have this data. "
                End If

                'turn this off 
                GlbDefinition.User.errorCheckName = False
                ' Stays True for the whole load. The Finally block resets it to False, so an
                ' exception cannot leave drawing switched off.
                GlbDraw.LoadingSoDontDraw = True

                'to time it
                Dim t1 As DateTime = Now

                Dim lbl As Label = Nothing

                ' The form holds a single label, added first. Every later status update writes
                ' frm.Controls(0).Text and depends on that label staying at index 0.
                If showForm Then
                    frm = New Form
                    lbl = New Label
                    lbl.Width = frm.Width
                    lbl.Text = "Loading File..."

                    frm.Controls.Add(lbl)
                    frm.Text = "Loading File..." + fileName
                    frm.TopMost = True
                    frm.Show()
                    GlbDefinition.User.DoEvents()
                End If

                ' frm stays Nothing when showForm is False, so each status update is guarded and
                ' loading proceeds silently.
                If Not (frm Is Nothing) Then
                    frm.Controls(0).Text = "Loading Model Parameters..."
                    GlbDefinition.User.DoEvents()
                End If

                ' Only this loader receives the file name. The loaders after it take no path and
                ' run after it in this order.
                LoadModelFromDB(fileName)

                LoadOutputParamsFromDB()

                LoadOutputIvlsFromDB()

                LoadSolverParamsFromDB()

                LoadTransParamsFromDB()

                LoadTurbParamsFromDB()

                LoadUnitsFromDB()

                ' Load Materials Without Proprties for Dupliates
                If Not (frm Is Nothing) Then
                    frm.Controls(0).Text = "Loading Materials, Functions, Tables..."
                    GlbDefinition.User.DoEvents()
                End If

                Dim DTTime1, DTTime2, DTTime3 As DateTime

                DTTime1 = Now

                ' Passes "0", whereas LoadGlobalsFromDatabase passes "1" to the same material,
                ' fluid and correlation loaders.
                LoadMaterialsFromDB("0", False)

                DTTime2 = Now

                LoadFluidsFromDB("0")
                LoadCorrelationsFromDB("0", False)

                LoadCoordFramesFromDB(False, 0, 0, 0, "X+", "Y+", "")

                LoadFunctsFromDB(False)

                LoadTablesFromDB(False)

                ' Load Assemblies, Parts, Solids and Groups
                If Not (frm Is Nothing) Then
                    frm.Controls(0).Text = "Loading Assemblies, Parts, Solids..."
                    GlbDefinition.User.DoEvents()
                End If
                DTTime3 = Now

                ' Assemblies are loaded before parts, and the fallback below checks the result of
                ' both before solids are loaded.
                LoadAssembliesFromDB(False)

                LoadPartsFromDB(False)

                ' This ensures a current part exists before solids load. With no assemblies, an
                ' assembly "Model" is created. If the first assembly has zero parts, a part
                ' "Default" is created in it. In both cases CurrentPart becomes the first part of
                ' the first assembly. If that assembly already has parts, neither branch runs and
                ' its first part is simply selected.
                If (GlbModel.CMod.CurrentPart Is Nothing) Then
                    ' make sure that there is at least one assembly
                    If (GlbModel.CMod.Assemblies.Count = 0) Then
                        Dim asmTemp As New GlbAssembly.Assembly
                        asmTemp.create_assembly_and_part("Model", "")
                    ElseIf (GlbModel.CMod.Assemblies(0).PaRts.Count = 0) Then
                        Dim ptTemp As New GlbAssembly.PaRt
                        ptTemp.create_part("Default", GlbModel.CMod.Assemblies(0).Name, "")
                    End If
                    GlbModel.CMod.CurrentPart = GlbModel.CMod.Assemblies(0).PaRts(0)
                End If

                ' A failure here only warns, with extraString and the stack trace, and loading
                ' moves on to solids.
                Try
                    LoadUserKeysFromDB()
                Catch ex As Exception
                    GlbDefinition.User.PrintWarn("User Keys not loaded correctly. " + extraString + ex.Message + ex.StackTrace)
                End Try


                DTTimeAssemPartSolid = Now


                ' Load Solids and Groups
                If Not (frm Is Nothing) Then
                    frm.Controls(0).Text = "Loading Solids, Groups..."
                    GlbDefinition.User.DoEvents()
                End If

                LoadSolidsFromDB(False, "", "")

                Dim DTTimeSolids As DateTime = Now

                ' The flag is set back to True right away, so drawing remains suppressed through
                ' the BC and later loaders.
                GlbDraw.LoadingSoDontDraw = False

                GlbDraw.LoadingSoDontDraw = True


                ' Load Boundary Conditions
                If Not (frm Is Nothing) Then
                    frm.Controls(0).Text = "Loading BCs..."
                    GlbDefinition.User.DoEvents()
                End If

                Dim DTTime4 As DateTime = Now

                LoadBCsFromDB(False)

                Dim DTTime5 As DateTime = Now


                If Not (frm Is Nothing) Then
                    frm.Controls(0).Text = "Loading Links..."
                    GlbDefinition.User.DoEvents()
                End If

                ' This Catch drops the exception details and reports only a fixed message with the
                ' Exclamation style.
                Try
                    LoadLinksFromDB(False)
                Catch
                    GlbDefinition.User.PrintWarn("Unable to Load Links from the database.", MsgBoxStyle.Exclamation)
                End Try

                ' Load Sensors, Vias, Groups, Key Point Mesh, Board Layer and Colors
                If Not (frm Is Nothing) Then
                    frm.Controls(0).Text = "Loading Sensors, Groups, Keypt Mesh..."
                    GlbDefinition.User.DoEvents()
                End If


                ' Vias, board layers, colors, Paraview objects and flow bars each get their own
                ' Try, so one failing section does not block the ones after it.
                Try
                    LoadViasFromDB(False)
                Catch ex As Exception
                    GlbDefinition.User.PrintWarn("Vias not loaded correctly. " + extraString + ex.Message + ex.StackTrace)
                End Try


                LoadSensorsFromDB(False)

                Dim DTTime6 As DateTime = Now

                LoadGroupsFromDB(False)

                LoadKeyPtMeshFromDB()

                Try
                    LoadBoardLayersFromDB(False)
                Catch ex As Exception
                    GlbDefinition.User.PrintWarn("Board Layer Information not loaded correctly. " + extraString + ex.Message + ex.StackTrace)
                End Try

                Try
                    LoadColorsFromDB()
                Catch ex As Exception
                    GlbDefinition.User.PrintWarn("Colors not loaded correctly. " + extraString + ex.Message + ex.StackTrace)
                End Try

                Try
                    LoadParaviewObjectsFromDB()
                Catch ex As Exception
                    GlbDefinition.User.PrintWarn("Paraview Objects not loaded correctly. " + extraString + ex.Message + ex.StackTrace)
                End Try

                Try
                    LoadFlowBarsFromDB()
                Catch ex As Exception
                    GlbDefinition.User.PrintWarn("FlowBars not loaded correctly. " + extraString + ex.Message + ex.StackTrace)
                End Try

                ' Closed here only on success. The Finally block disposes the form whether or not
                ' this line was reached.
                If Not (frm Is Nothing) Then
                    frm.Close()
                End If


            Catch ex As System.Exception
                ' Reached when an unwrapped loader throws. All loaders after that point are
                ' skipped, and the model keeps whatever was loaded so far.
                GlbDefinition.User.PrintErr(ex, False)
            Finally
                If Not (frm Is Nothing) Then
                    frm.Dispose()
                End If

                GlbDraw.LoadingSoDontDraw = False

                ' Runs in every case, including after an exception. It sets errorCheckAll, while
                ' the start of the method cleared errorCheckName.
                GlbDefinition.User.errorCheckAll = True
            End Try

        End Sub

        ''' <summary>
        ''' Reloads materials, correlations and fluids with the "1" argument, calling correlations
        ''' before fluids, the reverse of LoadFromDatabase.
        ''' </summary>
        Public Sub LoadGlobalsFromDatabase()
            LoadMaterialsFromDB("1", False)
            LoadCorrelationsFromDB("1", False)
            LoadFluidsFromDB("1")
        End Sub

#Region "Unit Converions" ' ''''''''''''''''''''''''''''''''''''''''''''''''''''


        ''' <summary>
        ''' These flags sit next to the conversion pairs below. No code here reads or sets them.
        ''' </summary>
        Dim blnTempCnv As Boolean = False
        Dim blnHfluxCnv As Boolean = False
        Dim blnPowCnv As Boolean = False
        Dim blnVelCnv As Boolean = False

        Dim blnCurrCnv As Boolean = False
        Dim blnVoltCnv As Boolean = False
        Dim blnResCnv As Boolean = False

        Dim blnLngthCnv As Boolean = False


        'units of W
        Dim convCnvMult As Double = 1
        Dim convCnvConst As Double = 0

        'unit of current and volts
        Dim currCnvMult As Double = 1
        Dim currCnvConst As Double = 0

        Dim powCnvMult As Double = 1
        Dim powCnvConst As Double = 0

        Dim hfluxCnvMult As Double = 1
        Dim hfluxCnvConst As Double = 0

        Dim lngCnvMult As Double = 1
        Dim lngCnvConst As Double = 0

        Dim resCnvMult As Double = 1
        Dim resCnvConst As Double = 0

        ''' <summary>
        ''' The temperature pair is Single while all the other pairs are Double.
        ''' </summary>
        Dim tmpCnvMult As Single = 1
        Dim tmpCnvConst As Single = 0

        Dim velCnvMult As Double = 1
        Dim velCnvConst As Double = 0

        Dim voltCnvMult As Double = 1
        Dim voltCnvConst As Double = 0

        Dim condtyCnvMult As Double = 1
        Dim condtyCnvConst As Double = 0

        Dim erstyCnvMult As Double = 1
        Dim erstyCnvConst As Double = 0

        'dencity
        Dim rhoCnvMult As Double = 1      '(Kg/m^3)
        Dim rhoCnvConst As Double = 0

        Dim cpCnvMult As Double = 1
        Dim cpCnvConst As Double = 0

        Dim ersceCnvMult As Double = 1
        Dim ersceCnvConst As Double = 0


        Dim viscCnvMult As Double = 1
        Dim viscCnvConst As Double = 0

        Dim tecCnvMult As Double = 1
        Dim tecCnvConst As Double = 0

        Dim mfrCnvMult As Double = 1
        Dim mfrCnvConst As Double = 0

        Dim atrCnvMult As Double = 1
        Dim atrCnvConst As Double = 0

        Dim condanceCnvMult As Double = 1
        Dim condanceCnvConst As Double = 0

        Private blnVarUnitChange As Boolean = False


#Region "BCs Tables"

#End Region




#End Region ' Unit Converions '''''''''''''''''''''''''''''''''''''''''''''''''''

        ''' <summary>
        ''' Adds the offset before scaling and overwrites the caller's variable through ByRef. For
        ''' example, with lngCnvConst = 0 and lngCnvMult = 0.001, the value 250 becomes (250 + 0) *
        ''' 0.001 = 0.25. With the defaults it stays 250.
        ''' </summary>
        Private Sub ConvertImportedLength(ByRef val As Double)
            val = (val + lngCnvConst) * lngCnvMult
        End Sub

    End Class

End Module
