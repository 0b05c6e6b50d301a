' Holds the multi-system project: the parent/child model groups, a tree of the models, and the
' steps that write solver interface files and run each model. CreateInterfaceFiles writes
' Interface.dat, records its folder in Interface_Path, and then calls Create_MS_Files to write the
' status files into that same folder. RunMultiSystem_new walks the model tree and runs each
' model's children before the model itself. Each run passes Interface_Path to the solver, so the
' interface files are expected to exist first. The global EMod is pointed at each model during its
' run and restored afterwards.
Option Explicit On
Imports System.IO
Imports ElectroFlo.GlbMultiSys
Imports ElectroFlo.GlbMat
Imports ElectroFlo.GlbVI
Imports ElectroFlo.GlbBC
Module GlbProjectE
    Public projE As New ProjectE()

    Public Class ProjectE

        Public ParentModel As EModel
        Public ChildModel As EModel

        Private _Models As List(Of EModel)
        ''' <summary>
        ''' Created on first access, so callers never get Nothing.
        ''' </summary>
        Public ReadOnly Property Models() As List(Of EModel)
            Get
                If _Models Is Nothing Then _Models = New List(Of EModel)
                Return _Models
            End Get
        End Property

        Public Sub_Bry_File_Location As String
        Public Interface_Path As String

        Public Sub Create_MS_Files(ByVal path As String)

            Dim StatGroupCount As Short = 0  'Used for number of Multisystem Groups
            Dim SwStatGroup As Short  'Used for setting Multisystem Group in file

            ' Writes one MSStatGroup_N.dat per group, numbered from 1 in list order. Each file
            ' holds the parent model's SwMultiSys value.
            For Each grp As MSGroup In projE.lstMSGroups
                StatGroupCount += 1
                SwStatGroup = grp.ParentModel.ModelVars.SwMultiSys

                'File with all MS Length Statement
                My.Computer.FileSystem.WriteAllText(path & "\MSStatGroup_" & StatGroupCount & ".dat", "   " & SwStatGroup & vbCrLf, False, System.Text.Encoding.ASCII)
            Next

            ' All files here are written as ASCII and replace any existing file of the same name.
            My.Computer.FileSystem.WriteAllText(path & "\MSErrStat.dat", "   1" & vbCrLf, False, System.Text.Encoding.ASCII)

            Dim MaxSt As String       'Value used for files when MS group is inactive
            Dim WideSpacer As String       'Value used for files when MS group is inactive
            MaxSt = "0.00000E+00"       'Initialize Value
            WideSpacer = "          "       'Initialize Value
            Dim Spacer As String = "   "     'Used for spacing in file
            Dim DoubleSpacer As String = Spacer & Spacer   'Used for spacing in file 
            Dim SwStatFile As String = "   0      "       'Value used for files when MS group is inactive
            Dim MDP_Line As String     'String used to create text of points for surface
            MDP_Line = MaxSt & WideSpacer & MaxSt & WideSpacer & MaxSt
            Dim ErrLine As String = ""       'String used to create Error file
            Dim modelNum As Short      'Model Index used in file
            modelNum = 0
            ' MSErrSum.dat gets one line per model in Models order: the model index, the inactive
            ' status "0" and three zero values. Model 1 produces "   1" + six spaces + "   0
            ' " followed by three "0.00000E+00" values separated by ten spaces.
            For Each mdl As EModel In projE.Models
                modelNum += 1
                ErrLine &= Spacer & CStr(modelNum) & DoubleSpacer & SwStatFile & MDP_Line & vbCrLf
            Next
            My.Computer.FileSystem.WriteAllText(path & "\MSErrSum.dat", ErrLine, False, System.Text.Encoding.ASCII)
        End Sub

        Public Sub CreateInterfaceFiles(ByVal interDirectory As String, ByVal blnInternalAir As Boolean)
            ' The interface file always goes directly in interDirectory. Interface_Path is derived
            ' from that file's path, and both Create_MS_Files and the model runs use it.
            Dim interfaceFileName As String = interDirectory & "\Interface.dat"
            projE.Interface_Path = GlbDefinition.User.getFilePathFromFileName(interfaceFileName)
            Dim swInterface As New FileStream(interfaceFileName, FileMode.Create)
            Dim swrInterface As New StreamWriter(swInterface, System.Text.Encoding.ASCII)
            Try
                ' The file's header records the group count. The next lines give each group's
                ' 1-based index with its parent's and child's SwMultiSys values.
                swrInterface.WriteLine(" " & projE.lstMSGroups.Count)
                'Write the multi sys group, parent model and child model
                Dim i As Short = 0
                For Each grp As MSGroup In projE.lstMSGroups
                    i += 1
                    Dim strSolidWorksParent, strSolidWorksChild As Short
                    strSolidWorksParent = grp.ParentModel.ModelVars.SwMultiSys
                    strSolidWorksChild = grp.ChildModel.ModelVars.SwMultiSys
                    swrInterface.WriteLine(" " & CStr(i) & " " & CStr(strSolidWorksParent) & " " & CStr(strSolidWorksChild))
                Next

                'After that, write out the connection info
                i = 0
                ' The second section repeats each group's index, followed by that group's
                ' connection lines, in the same group order as the header.
                For Each grp As MSGroup In projE.lstMSGroups
                    i += 1
                    swrInterface.WriteLine(" " & CStr(i))
                    'Return the lines
                    Dim lstLines As List(Of String) = GlbMultiSys.Create_Interface_Info_Lines(grp.ParentModel, grp.ChildModel, blnInternalAir)
                    For Each line As String In lstLines
                        swrInterface.WriteLine(line)
                    Next
                Next
            Catch ex As Exception
                Throw ex
            Finally
                ' The writer and stream are flushed and closed even when writing fails.
                ' Create_MS_Files runs only after a successful write, because the exception is
                ' rethrown first.
                swrInterface.Flush()
                swrInterface.Close()
                swInterface.Close()
            End Try
            Create_MS_Files(projE.Interface_Path)
        End Sub

        ''' <summary>
        ''' Project-wide groups, model tree and lookups. mdlNodes is used only as a node hierarchy,
        ''' and dicModelNodes maps each node to its model.
        ''' </summary>
        Public MSData As New MultiSysData
        Public lstMSGroups As New List(Of MSGroup)
        Public dicModelNodes As New Dictionary(Of TreeNode, EModel)
        Public mdlNodes As New TreeView()
        Public shadowMaterial As MaterialE

        Public Sub RunMultiSystem_new(Optional ByVal create_input As Boolean = True, Optional ByVal overwrite_solution As Boolean = False, Optional ByVal runDirectory As String = "")
            ' Throws when no parent/child group has been defined.
            If projE.lstMSGroups.Count < 1 Then
                Throw New Exception("There must be at least a parent and a child model")
            End If
            ' RunMSMdl changes the global EMod. If it fails before restoring it, the Finally here
            ' puts back the model that was current before the run.
            Dim Old_EMod As EModel = EMod
            Try
                Dim solverLoc As String = My.Application.Info.DirectoryPath & "\" & Solver_Name
                ' Each top-level tree node is processed with its whole subtree.
                For Each nd As TreeNode In projE.mdlNodes.Nodes
                    RunMSMdlAndChildren(nd, create_input, solverLoc, overwrite_solution, runDirectory)
                Next
            Catch ex As Exception
                Throw ex
            Finally
                EMod = Old_EMod
            End Try
        End Sub
        Private Sub RunMSMdl(ByVal mdl As EModel, ByVal create_input As Boolean, ByVal solverLoc As String, Optional ByVal overwrite_solution As Boolean = False, Optional ByVal runDirectory As String = "")
            Dim old_mdl As EModel = EMod
            ' The global EMod is set to this model so Create_Input_File and the run operate on it.
            ' It is restored at the end.
            EMod = mdl
            Dim modelDir As String = ""
            ' With overwrite and no given folder, the loop ends on the highest consecutively
            ' numbered existing Name_RunN folder. If M_Run1 and M_Run2 exist, M_Run2 is reused; if
            ' none exist, M_Run1 is used.
            If overwrite_solution Then
                Dim runDir As String = runDirectory
                If runDirectory = "" Then
                    Dim defaultDir As String = EMod.FilePath & "\" & EMod.Name & "_Run"
                    Dim i As Integer = 1
                    runDir = defaultDir & i
                    While System.IO.Directory.Exists(defaultDir & i)
                        runDir = defaultDir & i
                        i += 1
                    End While
                End If
                Dim filename As String = runDir & "\Eflo_fname.dat"
                modelDir = runDir & "\" & EMod.Name & ".inp"

            Else
                Dim runDir As String = runDirectory
                ' Without overwrite, the first unused Name_RunN folder is chosen and created. If
                ' M_Run1 and M_Run2 exist, M_Run3 is made.
                If runDirectory = "" Then
                    Dim defaultDir As String = EMod.FilePath & "\" & EMod.Name & "_Run"
                    Dim i As Integer = 1
                    runDir = defaultDir & i
                    While System.IO.Directory.Exists(runDir)
                        i += 1
                        runDir = defaultDir & i
                    End While
                End If
                If Not IO.Directory.Exists(runDir) Then IO.Directory.CreateDirectory(runDir)
                Dim filename As String = runDir & "\Eflo_fname.dat"
                modelDir = runDir & "\" & EMod.Name & ".inp"
            End If
            'Create the model's input file
            If create_input Then EMod.Create_Input_File(modelDir, False, True, projE.Interface_Path & "\")
            ' The interface folder is passed with a trailing backslash, as Create_Input_File also
            ' receives it.
            run.RunModel(modelDir, solverLoc, projE.Interface_Path & "\")
            EMod = old_mdl
        End Sub

        Private Sub RunMSMdlAndChildren(ByVal mdlNd As TreeNode, ByVal create_input As Boolean, ByVal solverLoc As String, Optional ByVal overwrite_solution As Boolean = False, Optional ByVal runDirectory As String = "")
            ' Post-order recursion: every descendant runs before its parent model. A node missing
            ' from dicModelNodes raises an exception and stops the remaining runs.
            For Each childNd As TreeNode In mdlNd.Nodes
                RunMSMdlAndChildren(childNd, create_input, solverLoc, overwrite_solution, runDirectory)
            Next
            RunMSMdl(projE.dicModelNodes(mdlNd), create_input, solverLoc, overwrite_solution, runDirectory)
        End Sub

        Public Class MSGroup
            Public ParentModel As EModel
            Public ChildModel As EModel
        End Class
    End Class
End Module
