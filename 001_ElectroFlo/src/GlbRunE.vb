' Launches the external solver for the current model held in the global EMod, and manages the
' files around each run. RunOneModel is the entry point: after a license check and an overwrite
' prompt, it does one of three things. It writes the input file and runs it, it runs an input file
' already in the job folder, or it splits the model into an air model and a solid model and passes
' both to the project's multi-system run. RunModel deletes output left by an earlier run and
' prepares the radiation view-factor file when radiation is on, then starts the solver or ADFlo3D
' as a separate process without waiting for it. The other members write marker files into a
' running job folder, derive job folder names, and read the latest iteration from the solver's
' .3d.log. Several methods read or swap EMod, so the order of calls matters, and
' RunModelSplitAirSolid restores the original model in its Finally block.
Option Strict Off
Option Explicit On

Imports OGLshell
Imports VB = Microsoft.VisualBasic
Imports System.DateTime
Imports System.IO
Imports System.Diagnostics
Imports System.Reflection
Module GlbRunE

    ''' <summary>
    ''' Single shared instance; CreateVIEWdatFromModelVIEW reads run.checkVIEWdat rather than its
    ''' own field, so the flag set by RunOneModel only takes effect through this instance.
    ''' </summary>
    Public run As New clsRun

    Public Class clsRun
        ''' <summary>
        ''' When True, CreateVIEWdatFromModelVIEW checks the saved view factors against the current
        ''' geometry before writing VIEW.DAT; when False it copies VIEWF.out unchanged.
        ''' </summary>
        Public checkVIEWdat As Boolean = False
        ''' <summary>
        ''' Fluid-only model built by RunModelSplitAirSolid; it stays assigned after that call
        ''' returns.
        ''' </summary>
        Public AirModel As GlbModelE.EModel
        ''' <summary>
        ''' Iteration number from the first token of the last full log line ReadIterationData found;
        ''' it keeps its old value when the log has no such line.
        ''' </summary>
        Public lastIterRead As Integer = 0
        ''' <summary>
        ''' OrElse short-circuits, so the overwrite prompt appears only when overwrite was not
        ''' forced and the folder already exists; No or Cancel ends the call without running
        ''' anything.
        ''' </summary>
        Public Sub RunOneModel(ByVal jobDir As String, ByVal blnOverwrite As Boolean, ByVal blnCheckView As Boolean, ByVal blnRecreateInput As Boolean, ByVal blnSplitAirSolid As Boolean)
            If (GlbDefinition.User.isNotLicensed()) Then
                Throw New Exception("Unable to run analysis in Demo mode. Please ask support for a license.")
            End If
            ' Stored before any branch because RunModel reaches CreateVIEWdatFromModelVIEW, which
            ' reads this flag through run.
            checkVIEWdat = blnCheckView
            If (blnOverwrite = True OrElse Not System.IO.Directory.Exists(jobDir) OrElse GlbDefinition.User.PrintWarn("Job Exists in this Directory. Would you like to overwrite?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes) Then
                If blnSplitAirSolid = False Then
                    If blnRecreateInput = True Then
                        RunAndCreateInputForCMOD(jobDir, False)
                    Else
                        ' This path matches the one RunAndCreateInputForCMOD builds
                        ' (runPath\EMod.Name.inp). A file created below is run by
                        ' RunAndCreateInputForCMOD itself, so RunModel runs only a file already there.
                        Dim inputFile As String = jobDir & "\" & GlbModelE.EMod.Name & ".inp"
                        ' Both answers exit: on Yes the create-and-run call has already started
                        ' the solver, so RunModel below must not start it again.
                        If Not System.IO.File.Exists(inputFile) Then
                            If GlbDefinition.User.PrintWarn("Input File does not exist in the selected job directory. Would you like to create the input file and run?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                                run.RunAndCreateInputForCMOD(jobDir, False)
                                Exit Sub
                            Else
                                Exit Sub
                            End If
                        End If
                        ' A single-model run passes an empty interface folder, so the solver
                        ' receives "" as its last quoted argument.
                        RunModel(inputFile, My.Application.Info.DirectoryPath & "\" & GlbDefinition.Solver_Name, "")
                    End If
                Else
                    'SEPARATE
                    RunModelSplitAirSolid(blnRecreateInput, jobDir, blnOverwrite)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Builds a second model covering the fluid, with the original model's solid regions as
        ''' shadow blocks, links the two as parent (air) and child (solid) in the project, and
        ''' starts the multi-system run from the project.
        ''' </summary>
        Public Sub RunModelSplitAirSolid(ByVal blnRecreateInput As Boolean, ByVal runDirectory As String, ByVal blnOverwrite As Boolean)
            Dim prevPath As String = runDirectory
            ' The original model and its CFD switch are captured before EMod is replaced, so
            ' Finally can restore both whatever fails.
            Dim oldModel = EMod
            Dim oldSW = oldModel.ModelVars.SwCFD
            Try
                ' Paired with decMultiFuncLevel in Finally, so the level is decremented even when
                ' the run throws.
                GlbDefinition.User.incMultiFuncLevel()

                AirModel = New GlbModelE.EModel
                ' From here on, calls that use the global EMod act on the new air model.
                EMod = AirModel
                EMod.SetPropertiesFromOtherModel(oldModel)

                ' The air model (1) carries only CFD, with electrical and radiation off, and the
                ' original model (2) loses CFD for the run; RunAndCreateInput sets 0 for a
                ' single-system run.
                oldModel.ModelVars.SwMultiSys = 2
                EMod.ModelVars.SwMultiSys = 1
                EMod.ModelVars.SwCFD = True
                EMod.ModelVars.swElect = False
                EMod.ModelVars.swRad = False
                oldModel.ModelVars.SwCFD = False
                EMod.create_model_globals()

                'Set Materials to be the current fluid
                Dim AirMat As New GlbMat.MaterialE()
                AirMat.SetColor(System.Drawing.Color.White)
                AirMat.Name = "Fluid"
                AirMat.Comment = "Takes on the properties of the Current Fluid"
                EMod.Fluid_CurrentMaterial = AirMat
                EMod.Materials_Model.Add(AirMat)


                ' The air model file sits next to the original; for example board.eflo gives
                ' board_Air.eflo in the same folder.
                AirModel.FileName = GlbDefinition.User.getFilePathAndNameFromFileName(oldModel.FileName) & "_" & "Air" & ".eflo"
                Dim minXkey As New GlbKey.UserKey
                Dim maxXkey As New GlbKey.UserKey
                Dim minYkey As New GlbKey.UserKey
                Dim maxYkey As New GlbKey.UserKey
                Dim minZkey As New GlbKey.UserKey
                Dim maxZkey As New GlbKey.UserKey
                ' The keys are created while EMod is the air model, at the original model's first
                ' and last key values on each axis, so the air model spans the same extent.
                minXkey.create_userkey("X", CStr(oldModel.FirstXkeyVal), "", "")
                maxXkey.create_userkey("X", CStr(oldModel.LastXkeyVal), "", "")
                minYkey.create_userkey("Y", CStr(oldModel.FirstYkeyVal), "", "")
                maxYkey.create_userkey("Y", CStr(oldModel.LastYkeyVal), "", "")
                minZkey.create_userkey("Z", CStr(oldModel.FirstZkeyVal), "", "")
                maxZkey.create_userkey("Z", CStr(oldModel.LastZkeyVal), "", "")

                'Add the background Shadow Block

                EMod = oldModel
                'FOR SOLID
                Dim solidRegions = GlbMultiSys.getShadowBlocksFromModel(False, False)
                ' getShadowBlocksFromModel runs while EMod is the original model, so the regions
                ' come from it; EMod must be the air model again before the blocks below are named
                ' and created.
                EMod = AirModel

                'FOR AIR
                Dim shadowBaseName As String = "ShadowBlock"
                For Each reg As GlbGeom.Region In solidRegions
                    Dim newBlk = New GlbBlk.ShadowBlock
                    ' Each solid region becomes one shadow block with the same corners, named
                    ' ShadowBlock_ plus the next free index found in the air model's Solids_Dict.
                    newBlk.create_shadow_block(shadowBaseName & "_" & GlbDefinition.User.getNextNameIndexDict(shadowBaseName & "_", EMod.Solids_Dict), CStr(reg.X1), CStr(reg.Y1), CStr(reg.Z1), CStr(reg.X2), CStr(reg.Y2), CStr(reg.Z2))
                Next

                ' The air mesh takes the original's fluid cell size for both of its first two
                ' arguments, plus its maximum size and grading.
                AirModel.MeshProperties.Create_Mesh(oldModel.MeshProperties.DxFluid, oldModel.MeshProperties.DxFluid, oldModel.MeshProperties.Dxmx, oldModel.MeshProperties.Grade, 0)

                '*******************Set Project Properties*********************************
                projE.mdlNodes.Nodes.Clear()
                ' The project is rebuilt from scratch: an Air tree node with a Solid child, each
                ' mapped to its model, the Models list in air-then-solid order, and a single
                ' parent/child group.
                projE.dicModelNodes.Clear()
                Dim AirNode As New TreeNode("Air")
                Dim SolidNode As New TreeNode("Solid")
                projE.dicModelNodes.Add(AirNode, AirModel)
                projE.dicModelNodes.Add(SolidNode, oldModel)
                projE.mdlNodes.Nodes.Add(AirNode)
                AirNode.Nodes.Add(SolidNode)

                projE.lstMSGroups.Clear()
                Dim newMSG As New GlbProjectE.ProjectE.MSGroup
                newMSG.ParentModel = AirModel
                newMSG.ChildModel = oldModel
                projE.Models.Clear()
                projE.Models.Add(AirModel)
                projE.Models.Add(oldModel)
                projE.lstMSGroups.Add(newMSG)
                ' The folder must exist before the interface files are written into it.
                If Not IO.Directory.Exists(prevPath) Then
                    IO.Directory.CreateDirectory(prevPath)
                End If
                projE.CreateInterfaceFiles(prevPath, False)
                projE.RunMultiSystem_new(blnRecreateInput, blnOverwrite, runDirectory)
            Finally
                ' There is no Catch, so any error still propagates after EMod and the original CFD
                ' switch are restored and the window caption is refreshed.
                GlbDefinition.User.decMultiFuncLevel()
                EMod = oldModel
                oldModel.ModelVars.SwCFD = oldSW
                GlbFile.Set_MDI_Caption()
            End Try
        End Sub
        ''' <summary>
        ''' SwMultiSys is reset to 0 so the input file is written as a single-system model, then the
        ''' file is run with no interface folder.
        ''' </summary>
        Public Sub RunAndCreateInput(ByVal Inp_FileName As String, ByVal Solver_Location As String, Optional ByVal briefcase As Boolean = False)
            EMod.ModelVars.SwMultiSys = 0
            EMod.Create_Input_File(Inp_FileName, briefcase, False, "")
            RunModel(Inp_FileName, Solver_Location, "")
        End Sub
        Public Sub RunAndCreateInputForCMOD(ByVal runPath As String, Optional ByVal briefcase As Boolean = False)
            ' The input is named after the model inside runPath, and the solver is taken from the
            ' application folder.
            RunAndCreateInput(runPath & "\" & EMod.Name & ".inp", My.Application.Info.DirectoryPath & "\" & GlbDefinition.Solver_Name, briefcase)
            ' The .eflo copy is saved only after the run has been started, and a save failure is
            ' swallowed so it is not reported as a failed run; nothing is saved when runPath is
            ' empty.
            Try
                If runPath <> "" Then
                    GlbXML.SaveXMLcmod(runPath & "\" & EMod.Name & ".eflo", False)
                End If
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Validates the input and solver paths, deletes old outputs, prepares radiation data and
        ''' licensing, then starts the chosen executable; it returns as soon as the process starts.
        ''' </summary>
        Public Sub RunModel(ByVal Inp_FileName As String, ByVal Solver_Location As String, ByVal Interface_Folder_ As String)
            If Not System.IO.File.Exists(Inp_FileName) Then
                Throw New Exception("Input file: " & Inp_FileName & " has not been created")
            End If
            If Not System.IO.File.Exists(Solver_Location) Then
                Throw New Exception("Solver: " & Solver_Location & " does not exist. Please contact support for the correct solver for this GUI.")
            End If
            ' Input path without its extension; for example job\board.inp gives job\board.3d.log,
            ' job\board.3detail.log and job\board.vtr.
            Dim Control_name As String = GlbDefinition.User.getFilePathAndNameFromFileName(Inp_FileName)

            '******************** Deal with log files *************************
            Dim log_file As String = Control_name & ".3d.log"
            ' Old outputs are removed so a new run cannot be confused with the previous one; a
            ' failed delete, such as a locked file, is ignored and the run continues.
            If System.IO.File.Exists(log_file) Then
                Try
                    System.IO.File.Delete(log_file)
                Catch ex As Exception

                End Try
            End If
            Dim detailLog As String = Control_name & ".3detail.log"
            If IO.File.Exists(detailLog) Then
                Try
                    File.Delete(detailLog)
                Catch ex As Exception

                End Try
            End If
            ' Error.log is looked up by fixed name in the input folder, not with the model name as
            ' prefix.
            Dim errorlog As String = GlbDefinition.User.getFilePathFromFileName(Inp_FileName) & "\" & "Error.log"
            If System.IO.File.Exists(errorlog) Then
                Try
                    System.IO.File.Delete(errorlog)
                Catch ex As Exception

                End Try
            End If

            '******************* Deal with output OGL File
            Dim OGL_file As String = Control_name & ".vtr"
            If System.IO.File.Exists(OGL_file) Then
                Try
                    System.IO.File.Delete(OGL_file)
                Catch ex As Exception

                End Try
            End If


            ' With radiation on, VIEW.DAT must end up in the input folder; otherwise the radiation
            ' form is opened and the run is aborted.
            If EMod.ModelVars.swRad = True Then
                CreateVIEWdatFromModelVIEW(GlbDefinition.User.getFilePathFromFileName(Inp_FileName))
                If Not System.IO.File.Exists(GlbDefinition.User.getFilePathFromFileName(Inp_FileName) & "\VIEW.DAT") Then
                    AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                    Throw New Exception("Radiation is included: Please calculate the viewfactors from the radiation network form")
                End If
            End If

            ' The solver license is checked only while the license timer is off.
            If MDI3D.TimerLicense.Enabled = False Then
                If GlbLicenseE.Solver_Has_Permission() = False Then
                    Throw New Exception("No solver licenses available")
                End If
            End If
            Try
                GlbDefinition.User.DoEvents()
                ' This changes the working directory for the whole process, and it stays changed
                ' after the method returns; the started process inherits it.
                System.IO.Directory.SetCurrentDirectory(GlbDefinition.User.getFilePathFromFileName(Inp_FileName))
                ' Recorded before the start so ReadIterationData can find this run's .3d.log.
                EMod.lastInputRunLocation = Inp_FileName
                Dim QUOTE As String = Chr(34)
                If System.IO.File.Exists(Solver_Location) = False Then
                    GlbDefinition.User.PrintErr(New Exception("Unable to find solver. Please ask support for the solver and place it in the application directory: " & GlbDefinition.PthGUI), False, "")
                    Exit Sub
                End If
                ' The literal none is passed when the restart flag is not 1.
                Dim rstrtfname As String = "none"
                If EMod.ModelVars.FlgRst = 1 Then
                    rstrtfname = EMod.RestartFile
                End If
                ' The folder is quoted once, below, and without its trailing backslash, which would
                ' escape the closing quote.
                Dim interFolder As String = ""
                If (Interface_Folder_ <> "") Then
                    interFolder = Interface_Folder_.TrimEnd("\")
                End If


                ' ADFlo3D is the default, including when frmAnalysis does not exist; only an
                ' unchecked box on that form selects the direct solver.
                Dim useADFlo3D As Boolean = True
                If frmAnalysis IsNot Nothing Then
                    If frmAnalysis.chkADFlo3D.Checked = False Then
                        useADFlo3D = False
                    End If
                End If

                If useADFlo3D = True Then
                    Dim ModName As String = GlbDefinition.User.getNameFromFileName(Inp_FileName)
                    Dim FilePath As String = GlbDefinition.User.getFilePathFromFileName(Inp_FileName)
                    Dim slnPath As String = PthGUI.TrimEnd("\")
                    Dim stpath As String = PthGUI & "ADFlo3D.exe"
                    ' ADFlo3D receives the model name, the input folder and the GUI folder; the
                    ' solver path, restart file and interface folder are not passed on this path.
                    ' PthGUI is used with a trailing backslash to build the executable path.
                    Dim flags As String = " tes28slv01 " + QUOTE + ModName + QUOTE + " " + QUOTE + FilePath + QUOTE + " " + QUOTE + slnPath + QUOTE
                    Process.Start(stpath, flags)
                Else
                    ' The direct solver receives the input path without extension, the solver
                    ' folder, the restart file or none, and the interface folder, each quoted.
                    Dim Input As String = " tes28slv01 " & QUOTE & GlbDefinition.User.getFilePathAndNameFromFileName(Inp_FileName) & QUOTE & " " & QUOTE & GlbDefinition.User.getFilePathFromFileName(Solver_Location) & QUOTE & " " & QUOTE & rstrtfname & QUOTE & " " & QUOTE & interFolder & QUOTE

                    ' Start does not wait; progress is read later through ReadIterationData, and
                    ' SolverWriteResultsAndQuit is used to signal the job.
                    System.Diagnostics.Process.Start(Solver_Location, Input)
                End If
            Catch ex As Exception
                ' The solver path is added to the message and the original exception is kept as
                ' inner exception.
                Throw New Exception("Error Submitting Analysis: " & Solver_Location & ": " & ex.Message, ex)
            End Try

        End Sub
        ''' <summary>
        ''' Writes quit.dat or dump.dat into the job folder, replacing any existing file; the file
        ''' holds a single empty line, so its name is what distinguishes the two signals.
        ''' </summary>
        Public Shared Sub SolverWriteResultsAndQuit(ByVal jobLoc As String, ByVal isQuit As Boolean)
            If System.IO.Directory.Exists(jobLoc) = False Then
                Throw New Exception("Please select a valid running job first")
            End If
            Dim dumpFileLoc As String
            If isQuit Then
                dumpFileLoc = jobLoc & "\quit.dat"
            Else
                dumpFileLoc = jobLoc & "\dump.dat"
            End If

            Dim fsViewDAT As New FileStream(dumpFileLoc, FileMode.Create)
            Dim swViewDAT As New StreamWriter(fsViewDAT, System.Text.Encoding.ASCII)
            swViewDAT.WriteLine("")
            swViewDAT.Flush()
            swViewDAT.Close()
            fsViewDAT.Close()
        End Sub

        Public Sub CreateModelViewDAT()
            'This function creates the modelname.VIEW.DAT file Which contains the ViewFactors between
            'Radiation surface networks. It is required by the solver to get past the init.

            'Only create the VIEW.DAT file if radiation is on
            If EMod.ModelVars.swRad = True Then
                Dim fileLoc As String = EMod.FilePath & "\" & "VIEW.DAT" 'This is the file created by the OVERLAP code when
                'calculating the ViewFactors
                Dim fileLocAndName As String = EMod.FilePathAndName & ".VIEW.DAT"
                'If the VIEW.DAT file does not exist display an error.
                If Not System.IO.File.Exists(fileLoc) Then
                    AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                    Throw New Exception("Radiation is included: Please calculate the viewfactors from the radiation network form")
                End If
                ' The whole source is read before the output is opened; the two files have
                ' different names.
                Dim viewDATFile() As String = System.IO.File.ReadAllLines(fileLoc)

                Dim fsViewDAT As New FileStream(fileLocAndName, FileMode.Create)
                Dim swViewDAT As New StreamWriter(fsViewDAT, System.Text.Encoding.ASCII)
                '.VIEW.DAT FILE
                swViewDAT.WriteLine(EMod.NumKeyElts)
                For Each line As String In viewDATFile
                    swViewDAT.WriteLine(line)
                Next
                swViewDAT.Flush()
                swViewDAT.Close()
                fsViewDAT.Close()
            End If
        End Sub
        ''' <summary>
        ''' Same copy as CreateModelViewDAT, but reads VIEWF.out, and the header carries both the
        ''' element count and the plane count, for example 1200 8.
        ''' </summary>
        Public Sub CreateModelViewDAT_new()
            If EMod.ModelVars.swRad = True Then
                Dim fileLoc As String = EMod.FilePath & "\" & "VIEWF.out" 'This is the file created by the OVERLAP code when
                'calculating the ViewFactors
                Dim fileLocAndName As String = EMod.FilePathAndName & ".VIEWF.out"
                'If the VIEWF.out file does not exist display an error.
                If Not System.IO.File.Exists(fileLoc) Then
                    AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                    Throw New Exception("Radiation is included: Please calculate the viewfactors from the radiation network form")
                End If
                Dim ViewFDATFile() As String = System.IO.File.ReadAllLines(fileLoc)

                Dim fsViewDAT As New FileStream(fileLocAndName, FileMode.Create)
                Dim swViewDAT As New StreamWriter(fsViewDAT, System.Text.Encoding.ASCII)
                ' CreateVIEWdatFromModelVIEW parses this header as its first line.
                swViewDAT.WriteLine(EMod.NumKeyElts & " " & EMod.BCRadiationNetworkPlanes.Count)
                For Each line As String In ViewFDATFile
                    swViewDAT.WriteLine(line)
                Next
                swViewDAT.Flush()
                swViewDAT.Close()
                fsViewDAT.Close()
            End If
        End Sub
        ''' <summary>
        ''' Writes VIEW.DAT into path. In checked mode it rebuilds the file from
        ''' &lt;model&gt;.VIEWF.out after validating it; otherwise it copies VIEWF.out from the
        ''' model folder without any check.
        ''' </summary>
        Public Sub CreateVIEWdatFromModelVIEW(ByVal path As String)
            Dim fileLoc As String = path & "\" & "VIEW.DAT"
            Dim fileLocAndName As String = EMod.FilePathAndName & ".VIEWF.out"
            If run.checkVIEWdat Then
                If Not System.IO.File.Exists(fileLocAndName) Then
                    AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                    Throw New Exception("Radiation is included: Please ""Reset Surfaces"" and ""Calculate Viewfactors"" from the radiation network form")
                End If
                Dim ViewFDATFile() As String = System.IO.File.ReadAllLines(fileLocAndName)
                ' The header is split on commas and spaces; for example "1200, 8" gives 1200
                ' elements and 8 planes.
                Dim nDim() As String = ViewFDATFile(0).Split(GlbDefinition.User.sepCommaSpace(), StringSplitOptions.RemoveEmptyEntries)
                Dim numKeyElts As Long = CLng(nDim(0))
                Dim numBCRadiationNetworkPlanes As Integer = CInt(nDim(1))
                ' A mismatch throws before VIEW.DAT is opened, so an existing VIEW.DAT is left
                ' untouched.
                If EMod.NumKeyElts <> numKeyElts Then
                    AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                    Throw New Exception("Geometry has changed since radiation viewfactors were calculated. Please ""Reset Surfaces"" and ""Calculate Viewfactors"" again. Alternatively, you can uncheck ""Check Viewfactor"" on the run form to acknowledge that the surfaces calculated should correlate to the current geometry.")
                End If
                Dim fsViewDAT As New FileStream(fileLoc, FileMode.Create)
                Dim swViewDAT As New StreamWriter(fsViewDAT, System.Text.Encoding.ASCII)
                '.VIEW.DAT FILE
                Dim modelLine() As String = ViewFDATFile(1).Split(" ")
                modelLine(modelLine.Length - 1) = numBCRadiationNetworkPlanes
                Dim concatWithSpaces As String = ""
                For i As Integer = 0 To modelLine.Length - 1
                    concatWithSpaces = concatWithSpaces & modelLine(i) & " "
                Next
                swViewDAT.WriteLine(concatWithSpaces)
                ' Lines from the third onward are copied unchanged.
                For index As Integer = 2 To ViewFDATFile.Length - 1
                    Dim line As String = ViewFDATFile(index)
                    swViewDAT.WriteLine(line)
                Next
                swViewDAT.Flush()
                swViewDAT.Close()
                fsViewDAT.Close()
                Exit Sub
            End If
            ' The unchecked mode reads VIEWF.out from the model folder, not the model-prefixed
            ' file, and overwrites VIEW.DAT.
            Dim fileLocViewf As String = EMod.FilePath & "\" & "VIEWF.out"
            If Not System.IO.File.Exists(fileLocViewf) Then
                AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                Throw New Exception("Radiation is included: Please ""Reset Surfaces"" and ""Calculate Viewfactors"" from the radiation network form")
            End If
            System.IO.File.Copy(fileLocViewf, path & "\VIEW.DAT", True)
        End Sub
        ''' <summary>
        ''' Returns the name of the first missing run folder, without its path; with board_Run1 and
        ''' board_Run2 present it returns board_Run3, and if board_Run2 were missing it would return
        ''' board_Run2 even when board_Run3 exists.
        ''' </summary>
        Public Function getNextJobName() As String
            Dim newName As String = EMod.Name & "_" & "Run"
            Dim fullName As String = EMod.FilePath & "\" & newName
            Dim jobIndex = 1
            Dim fullRunJobPath As String = fullName & jobIndex
            While System.IO.Directory.Exists(fullRunJobPath)
                jobIndex = jobIndex + 1
                fullRunJobPath = fullName & jobIndex
            End While
            newName = newName & jobIndex
            Return newName
        End Function
        ''' <summary>
        ''' Returns the last folder in the unbroken sequence from 1; with board_Run1 and board_Run2
        ''' present it returns board_Run2, and with none present it still returns board_Run1.
        ''' </summary>
        Public Function getHighestJobName() As String
            Dim newName As String = EMod.Name & "_" & "Run"
            Dim fullName As String = EMod.FilePath & "\" & newName
            Dim jobIndex = 1
            Dim fullRunJobPath As String = fullName & jobIndex
            Dim highestJob As Integer = jobIndex
            While System.IO.Directory.Exists(fullRunJobPath)
                highestJob = jobIndex
                jobIndex = jobIndex + 1
                fullRunJobPath = fullName & jobIndex
            End While
            newName = newName & highestJob
            Return newName
        End Function
        ''' <summary>
        ''' Returns the tokens of the last log line with more than 13 space-separated fields, or a
        ''' single empty string when the log is missing or has no such line.
        ''' </summary>
        Public Function ReadIterationData() As String()
            Dim strArray() As String = {""}
            Dim logFileLocation As String = GlbDefinition.User.getFilePathAndNameFromFileName(EMod.lastInputRunLocation) & ".3d.log"
            If System.IO.File.Exists(logFileLocation) Then
                ' Shared read/write access lets the file be read while the solver still has it
                ' open for writing.
                Dim fs3dlog As New FileStream(logFileLocation, FileMode.Open, FileAccess.Read, FileShare.ReadWrite) 'Open as read/write so solver can still write to file while it is open
                Dim ts3dlog As New StreamReader(fs3dlog)

                Dim textLineIndex As Integer = 0
                ' Two header lines are skipped; on a shorter file ReadLine just returns Nothing
                ' and the loop does not run.
                For i As Integer = 1 To 2
                    ts3dlog.ReadLine() 'Skip the header
                Next
                Do While Not ts3dlog.EndOfStream
                    Dim nextLine As String = ts3dlog.ReadLine()
                    Dim tokens As String() = nextLine.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                    If tokens.Length > 13 Then
                        strArray = tokens
                        ' The first token must parse as an integer, or CInt throws out of this
                        ' method.
                        lastIterRead = CInt(tokens(0))
                    End If
                    textLineIndex = textLineIndex + 1
                Loop
                ts3dlog.Close()
                fs3dlog.Close()
            End If
            Return strArray
        End Function

    End Class
End Module
