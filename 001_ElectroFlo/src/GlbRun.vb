' Launches solver runs for the current model (CMod) and prepares the files they need. RunOneModel
' is the entry point. After a license check and an optional overwrite prompt, it does one of three
' things: writes the input file and runs, runs an existing input file, or hands off to
' RunModelSplitAirSolid. That method builds an air model around the current solid model, registers
' the two as a parent/child pair in the project and starts the multi-system run. RunModel checks
' its inputs, prepares VIEW.DAT when radiation is on, and starts the solver as an external
' process; the other helpers copy view-factor files and choose numbered job folder names. Several
' methods reassign the shared global CMod, so the order in which it is switched matters.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Module GlbRun

    ''' <summary>
    ''' The single shared instance. RunModel writes lastInputRunLocation through this instance
    ''' rather than through Me, so that state always lands here.
    ''' </summary>
    Public run As New clsRun

    Public Class clsRun

        ''' <summary>
        ''' Full path of the last input file given to RunModel, set just before the solver is
        ''' started; it stays "" until a run reaches that point.
        ''' </summary>
        Public lastInputRunLocation As String = ""
        ''' <summary>
        ''' Copied from RunOneModel's blnCheckView. CreateVIEWdatFromModelVIEW reads it to choose
        ''' between checking the element count in VIEWF.out and copying the file without checks.
        ''' </summary>
        Public checkVIEWdat As Boolean = False
        ''' <summary>
        ''' Air model built by RunModelSplitAirSolid; it stays referenced after the run ends.
        ''' </summary>
        Public AirModel As GlbModel.Model
        ''' <summary>
        ''' Throws before changing anything if the user is unlicensed. When blnOverwrite is False
        ''' and jobDir already exists, only a Yes answer continues; No or Cancel return silently
        ''' without running.
        ''' </summary>
        Public Sub RunOneModel(ByVal jobDir As String, ByVal blnOverwrite As Boolean, ByVal blnCheckView As Boolean, ByVal blnRecreateInput As Boolean, ByVal blnSplitAirSolid As Boolean)

            If User.isNotLicensed Then
                Throw New Exception("Unable to run analysis in Demo mode. Please ask ELBEVEL for a license.")
            End If

            ' Set before the overwrite prompt, so the new value persists even if the user then
            ' cancels.
            checkVIEWdat = blnCheckView
            If Not blnOverwrite Then
                If IO.Directory.Exists(jobDir) Then
                    If Not User.PrintWarn("Job Exists in this Directory. Would you like to overwrite?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                        Exit Sub
                    End If
                End If
            End If
            If Not blnSplitAirSolid Then
                If blnRecreateInput Then
                    RunAndCreateInputForCMOD(jobDir, False)
                Else

                    ' The input is expected at jobDir\<model name>.inp, the same name
                    ' RunAndCreateInputForCMOD writes.
                    Dim inputfile As String = jobDir + "\" + GlbModel.CMod.Name + ".inp"
                    If Not IO.File.Exists(inputfile) Then
                        ' Yes writes the input and runs it with the default briefcase setting; any
                        ' other answer returns without running.
                        If User.PrintWarn("Input File does not exist in the selected job directory. Would you like to create the input file and run?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                            GlbRun.run.RunAndCreateInputForCMOD(jobDir)
                            Exit Sub
                        Else
                            Exit Sub
                        End If
                    End If
                    ' The solver is taken from the application directory; an empty interface
                    ' folder means no extra argument is passed to the solver.
                    RunModel(inputfile, My.Application.Info.DirectoryPath + "\" + Solver_Name, "")

                End If
            Else
                RunModelSplitAirSolid(blnRecreateInput, jobDir, blnOverwrite)
            End If
        End Sub
        ''' <summary>
        ''' The calls in this method take no model argument and run while CMod points at the
        ''' intended model. Values are copied from the solid model, keys and shadow blocks are built
        ''' for the air model, and CMod is switched between the two accordingly.
        ''' </summary>
        Public Sub RunModelSplitAirSolid(ByVal blnRecreateInput As Boolean, ByVal runDirectory As String, ByVal blnOverwrite As Boolean)
            Dim defaultJobDir As String = runDirectory

            ' The Finally block restores CMod and the solid model's SwCFD from these two values,
            ' even on failure. SwMultiSys = 2 on the solid model is not restored.
            Dim prevSystemState As Model = CMod
            Dim prevSwCFD As Boolean = prevSystemState.ModelVars.SwCFD

            Try
                ' Paired with decMultiFuncLevel in the Finally block.
                User.incMultiFuncLevel()

                AirModel = New Model

                'Set values for AirModel
                'Set the current model to the cmod
                CMod = AirModel
                CMod.SetPropertiesFromOtherModel(prevSystemState) ' copyproperties from solid system
                ' The solid model is marked 2 and the air model 1. The air model gets CFD on and
                ' electrical and radiation off; the solid model gets CFD off.
                prevSystemState.ModelVars.SwMultiSys = 2
                CMod.ModelVars.SwMultiSys = 1
                CMod.ModelVars.SwCFD = True
                CMod.ModelVars.swElect = False
                CMod.ModelVars.swRad = False
                prevSystemState.ModelVars.SwCFD = False

                CMod.create_model_globals()

                ' A placeholder fluid material is made the air model's current fluid and added to
                ' its material list.
                Dim tmpMat As New GlbMat.Material()
                tmpMat.SetColor(Drawing.Color.White)
                tmpMat.Name = "Fluid"
                tmpMat.Comment = "Takes on the properties of the Current Fluid"

                CMod.Fluid_CurrentMaterial = tmpMat

                'add tmpMat to materials list in CMod
                CMod.Materials_Model.Add(tmpMat)

                'Provide new name for Air FileName
                AirModel.FileName = User.getFilePathAndNameFromFileName(prevSystemState.FileName) & "_Air.eflo"

                'Then Make Universe Keys only
                Dim UserKeyX_Start As New UserKey
                Dim UserKeyX_End As New UserKey
                Dim UserKeyY_Start As New UserKey
                Dim UserKeyY_End As New UserKey
                Dim UserKeyZ_Start As New UserKey
                Dim UserKeyZ_End As New UserKey

                ' Six keys are made at the solid model's first and last coordinate along each axis
                ' while CMod is the air model, so the air domain is bounded by the solid's
                ' extents.
                UserKeyX_Start.create_userkey("X", prevSystemState.FirstXkeyVal, "", "")
                UserKeyX_End.create_userkey("X", prevSystemState.LastXkeyVal, "", "")
                UserKeyY_Start.create_userkey("Y", prevSystemState.FirstYkeyVal, "", "")
                UserKeyY_End.create_userkey("Y", prevSystemState.LastYkeyVal, "", "")
                UserKeyZ_Start.create_userkey("Z", prevSystemState.FirstZkeyVal, "", "")
                UserKeyZ_End.create_userkey("Z", prevSystemState.LastZkeyVal, "", "")

                ' CMod is switched back to the solid model so that shadow blocks are gathered from
                ' it.
                CMod = prevSystemState

                Dim boolShrink As Boolean = False
                Dim ShadowBlocks As New List(Of Region)
                ' The empty list created above is replaced by the returned list.
                ShadowBlocks = GlbMultiSys.getShadowBlocksFromModel(boolShrink)


                'Go through irregular blocks and make shore that the blocks exist in the model with respect to an empty material

                CMod = AirModel
                ' CMod is the air model here, so each index comes from the air model's
                ' Solids_Dict, giving names such as ShadowBlock_1, ShadowBlock_2.
                Dim ShadowBlockName As String = "ShadowBlock"

                For Each Blk As Region In ShadowBlocks
                    Dim tmpShadow As New ShadowBlock
                    tmpShadow.create_shadow_block(ShadowBlockName & "_" & User.getNextNameIndexDict(ShadowBlockName & "_", CMod.Solids_Dict), Blk.X1, Blk.Y1, Blk.Z1, Blk.X2, Blk.Y2, Blk.Z2)
                Next

                ' The mesh reuses the solid model's settings, passing Dxlo for both of the first
                ' two arguments and 0 as the last.
                AirModel.MeshProperties.Create_Mesh(prevSystemState.MeshProperties.Dxlo, prevSystemState.MeshProperties.Dxlo, prevSystemState.MeshProperties.Dxmx, prevSystemState.MeshProperties.Grade, 0)

                ' The tree, model dictionary, group list and model list are all cleared and
                ' rebuilt. The project then holds exactly two models: an Air node with Solid as
                ' its child, and one MSGroup with air as parent and solid as child.
                GlbProject.proj.mdlNodes.Nodes.Clear()
                GlbProject.proj.dicModelNodes.Clear()
                Dim trAir As New TreeNode("Air")
                Dim trSolid As New TreeNode("Solid")
                GlbProject.proj.dicModelNodes.Add(trAir, AirModel)
                GlbProject.proj.dicModelNodes.Add(trSolid, prevSystemState)

                GlbProject.proj.mdlNodes.Nodes.Add(trAir)
                trAir.Nodes.Add(trSolid)

                GlbProject.proj.lstMSGroups.Clear()
                Dim x As New Project.MSGroup
                x.ParentModel = AirModel
                x.ChildModel = prevSystemState

                GlbProject.proj.Models.Clear()

                ' The air model is added first and the solid model second.
                GlbProject.proj.Models.Add(AirModel)
                GlbProject.proj.Models.Add(prevSystemState)

                GlbProject.proj.lstMSGroups.Add(x)

                'Create a folder for the run directory

                If Not IO.Directory.Exists(defaultJobDir) Then
                    IO.Directory.CreateDirectory(defaultJobDir)
                End If
                ' Interface files are written into the job directory before the multi-system run,
                ' which also receives blnRecreateInput and blnOverwrite.
                GlbProject.proj.CreateInterfaceFiles(defaultJobDir, False)
                GlbProject.proj.RunMultiSystem_new(blnRecreateInput, blnOverwrite, runDirectory)

            Finally
                User.decMultiFuncLevel()
                CMod = prevSystemState
                prevSystemState.ModelVars.SwCFD = prevSwCFD
                ' The caption is refreshed after CMod has been restored to the solid model.
                GlbFile.Set_MDI_Caption()
            End Try

        End Sub

        ''' <summary>
        ''' SwMultiSys is set to 0 before the input file is written and is left at 0 afterward.
        ''' </summary>
        Public Sub RunAndCreateInput(ByVal Inp_FileName As String, ByVal Solver_Location As String, Optional ByVal briefcase As Boolean = False)
            'Sets swMultiSys to a "Non-Multi-System Analysis"
            CMod.ModelVars.SwMultiSys = 0

            'Create input file using inputfilename
            CMod.Create_Input_File(Inp_FileName, briefcase, False, "")

            'Run the Solver (Which will be elbevel#slv.exe)
            RunModel(Inp_FileName, Solver_Location, "")
        End Sub
        ''' <summary>
        ''' Builds &lt;runPath&gt;\&lt;model name&gt;.inp and the solver path in the application
        ''' directory.
        ''' </summary>
        Public Sub RunAndCreateInputForCMOD(ByVal runPath As String, Optional ByVal briefcase As Boolean = False)
            RunAndCreateInput(runPath & "\" & CMod.Name & ".inp", My.Application.Info.DirectoryPath & "\" & Solver_Name, briefcase)
        End Sub

        ''' <summary>
        ''' Checks run in this order: the input exists, the solver exists, view factors are present
        ''' when radiation is on, and a solver license is available. Any failure throws before the
        ''' process starts. Process.Start does not wait, so this returns once the solver is
        ''' launched, not when it finishes.
        ''' </summary>
        Public Sub RunModel(ByVal Inp_FileName As String, ByVal Solver_Location As String, ByVal Interface_Folder_ As String)
            'Run the Solver (Which will be elbevel#slv.exe)

            Dim single_quote As String

            Dim restart_file_name As String
            Dim interface_string As String
            If Not IO.File.Exists(Inp_FileName) Then
                Throw New Exception("Input file: " & Inp_FileName & " has not been created")
            End If

            If Not IO.File.Exists(Solver_Location) Then
                Throw New Exception("Solver: " & Solver_Location & " does not exist. Please contact ELBEVEL for the correct solver for this GUI.")
            End If

            ' With radiation on, VIEW.DAT is written into the input file's folder. If it is still
            ' missing afterward, the radiation form is opened and the run stops.
            If CMod.ModelVars.swRad = True Then
                CreateVIEWdatFromModelVIEW(User.getFilePathFromFileName(Inp_FileName))
                If Not IO.File.Exists(User.getFilePathFromFileName(Inp_FileName) & "\VIEW.DAT") Then
                    AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                    Throw New Exception("Radiation is included: Please calculate the viewfactors from the radiation network form")
                End If
            End If

            If Not Solver_Has_Permission() Then
                Throw New Exception("No available solver licenses available")
            End If

            Try
                User.DoEvents()

                ' Changes the process-wide current directory to the input file's folder; it stays
                ' changed after this method returns.
                IO.Directory.SetCurrentDirectory(User.getFilePathFromFileName(Inp_FileName))
                run.lastInputRunLocation = Inp_FileName

                single_quote = """"
                If Not IO.File.Exists(Solver_Location) Then
                    User.PrintErr(New Exception("Unable to find solver. Please ask ELBEVEL for the solver and place it in the application directory: " + PthGUI), False)
                    Exit Sub
                End If
                ' The restart argument is the literal "none" unless FlgRst is 1.
                restart_file_name = "none"
                If CMod.ModelVars.FlgRst = 1 Then
                    restart_file_name = CMod.RestartFile
                End If
                interface_string = ""
                ' The interface folder is appended, quoted, only when it is non-empty.
                If Interface_Folder_ <> "" Then
                    interface_string = " " & single_quote & Interface_Folder_ & single_quote
                End If
                ' The arguments are a fixed leading token, then the quoted result of
                ' getFilePathAndNameFromFileName for the input, the quoted solver folder and the
                ' quoted restart name. For example, with FlgRst 0 and no interface folder, the
                ' command line ends with "none" and nothing after it.
                Process.Start(Solver_Location, " elbevel28slv01 " _
                             & single_quote & User.getFilePathAndNameFromFileName(Inp_FileName) & single_quote _
                      & " " & single_quote & User.getFilePathFromFileName(Solver_Location) & single_quote _
                      & " " & single_quote & restart_file_name & single_quote _
                      & interface_string)
            Catch ex As Exception
                ' Any launch error is rethrown with the solver path added and the original
                ' exception kept as the inner exception.
                Throw New Exception("Error Submitting Analysis: " & Solver_Location & ": " & ex.Message, ex)
            End Try

        End Sub

        ''' <summary>
        ''' Copies VIEW.DAT from the model folder to &lt;model path and name&gt;.VIEW.DAT in ASCII,
        ''' with NumKeyElts written as a new first line. A missing source opens the radiation form
        ''' and throws.
        ''' </summary>
        Public Sub CreateModelViewDAT()
            If CMod.ModelVars.swRad Then
                Dim VIEWF = CMod.FilePath & "\VIEW.DAT"
                Dim VIEWDAT = CMod.FilePathAndName & ".VIEW.DAT"

                If Not IO.File.Exists(VIEWF) Then
                    AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                    Throw New Exception("Radiation is included: Please calculate the viewfactors from the radiation network form")
                End If

                Dim lines() As String = IO.File.ReadAllLines(VIEWF)
                Dim oStreamOut As New System.IO.FileStream(VIEWDAT, System.IO.FileMode.Create)
                Dim oStreamWriter As New System.IO.StreamWriter(oStreamOut, System.Text.Encoding.ASCII)

                oStreamWriter.WriteLine(CMod.NumKeyElts)
                For Each line In lines
                    oStreamWriter.WriteLine(line)
                Next

                oStreamWriter.Flush()
                oStreamWriter.Close()
                oStreamOut.Close()
            End If
        End Sub
        ''' <summary>
        ''' Works like CreateModelViewDAT but on VIEWF.out. The header holds two space-separated
        ''' counts; for example, 120 key elements and 4 network planes give "120 4".
        ''' </summary>
        Public Sub CreateModelViewDAT_new()
            If CMod.ModelVars.swRad Then
                Dim VIEWF = CMod.FilePath & "\VIEWF.out"
                Dim VIEWDAT = CMod.FilePathAndName & ".VIEWF.out"

                If Not IO.File.Exists(VIEWF) Then
                    AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                    Throw New Exception("Radiation is included: Please calculate the viewfactors from the radiation network form")
                End If

                Dim lines() As String = IO.File.ReadAllLines(VIEWF)
                Dim oStreamOut As New System.IO.FileStream(VIEWDAT, System.IO.FileMode.Create)
                Dim oStreamWriter As New System.IO.StreamWriter(oStreamOut, System.Text.Encoding.ASCII)

                oStreamWriter.WriteLine(CStr(CMod.NumKeyElts & " " & CMod.BCRadiationNetworkPlanes.Count))
                For Each line In lines
                    oStreamWriter.WriteLine(line)
                Next

                oStreamWriter.Flush()
                oStreamWriter.Close()
                oStreamOut.Close()
            End If
        End Sub

        ''' <summary>
        ''' Writes path\VIEW.DAT in one of two modes chosen by checkVIEWdat. Either a missing source
        ''' opens the radiation form and throws.
        ''' </summary>
        Public Sub CreateVIEWdatFromModelVIEW(ByVal path As String)
            Dim VIEWDAT = path & "\VIEW.DAT"
            Dim VIEWFout = CMod.FilePathAndName & ".VIEWF.out"

            If run.checkVIEWdat Then
                If Not IO.File.Exists(VIEWFout) Then
                    AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                    Throw New Exception("Radiation is included: Please ""Reset Surfaces"" and ""Calculate Viewfactors"" from the radiation network form")
                End If

                Dim lines() As String = IO.File.ReadAllLines(VIEWFout)
                ' The first line of VIEWF.out is a header. Its first comma- or space-separated
                ' token is the element count, which must equal NumKeyElts or the run is stopped.
                Dim size() As String = lines(0).Split(User.sepCommaSpace, StringSplitOptions.RemoveEmptyEntries)
                ' The string is converted implicitly under Option Strict Off, so a non-numeric
                ' token throws here.
                Dim NumKeyElementsFromVIEWF As Long = size(0)

                If CMod.NumKeyElts <> NumKeyElementsFromVIEWF Then
                    AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                    Throw New Exception("Geometry has changed since radiation viewfactors were calculated. Please ""Reset Surfaces"" and ""Calculate Viewfactors"" again. Alternatively, you can uncheck ""Check Viewfactor"" on the run form to acknowledge that the surfaces calculated should correlate to the current geometry.")
                End If


                Dim oStreamOut As New System.IO.FileStream(VIEWDAT, System.IO.FileMode.Create)
                Dim oStreamWriter As New System.IO.StreamWriter(oStreamOut, System.Text.Encoding.ASCII)


                ' Starts at index 1, so the header line is left out and only the following lines
                ' reach VIEW.DAT.
                For i = 1 To lines.Length - 1
                    Dim line As String = lines(i)
                    oStreamWriter.WriteLine(line)
                Next

                oStreamWriter.Flush()
                oStreamWriter.Close()
                oStreamOut.Close()
            Else
                ' Without the check, VIEWF.out in the model folder (not the path-and-name copy) is
                ' copied whole over any existing VIEW.DAT.
                Dim VIEWF = CMod.FilePath & "\VIEWF.out"
                If Not IO.File.Exists(VIEWF) Then
                    AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                    Throw New Exception("Radiation is included: Please ""Reset Surfaces"" and ""Calculate Viewfactors"" from the radiation network form")
                End If

                IO.File.Copy(VIEWF, path & "\VIEW.DAT", True)
            End If


        End Sub

        ''' <summary>
        ''' Returns the first unused index as a name, not a path. For example, if Run1 and Run2
        ''' exist but Run3 does not, the result is "&lt;name&gt;_Run3".
        ''' </summary>
        Public Function getNextJobName() As String
            getNextJobName = CMod.Name & "_Run"
            Dim s As String = CMod.FilePath & "\" & getNextJobName
            Dim i As Integer = 1
            Dim spath As String = s & i
            While IO.Directory.Exists(spath)
                i = i + 1
                spath = s & i
            End While
            getNextJobName = getNextJobName & i
        End Function
        ''' <summary>
        ''' Returns the last index in the unbroken sequence starting at 1. For example, if Run1 to
        ''' Run3 and Run5 exist, the result is "&lt;name&gt;_Run3"; with no folders at all, it is
        ''' "&lt;name&gt;_Run1".
        ''' </summary>
        Public Function getHighestJobName() As String
            getHighestJobName = CMod.Name & "_Run"
            Dim s As String = CMod.FilePath & "\" & getHighestJobName
            Dim i As Integer = 1
            Dim spath = s & i
            Dim u As Integer = 1
            While IO.Directory.Exists(s & u)
                i = u
                u = u + 1
            End While

            getHighestJobName = getHighestJobName & i
        End Function

    End Class

End Module
