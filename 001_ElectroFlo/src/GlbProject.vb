''' <summary>
''' Writes the input files for a run that couples several models, then runs the solver on every
''' model in the tree. CreateInterfaceFiles must come first: it writes Interface.dat, sets
''' Interface_Path, and then calls Create_MS_Files to write the status and error files in that same
''' folder. RunMultiSystem_new then walks the model TreeView depth-first and runs each model through
''' RunMSMdl, passing Interface_Path so each run finds those files. The methods read the
''' module-level proj instance rather than Me, and RunMSMdl swaps the global CMod while a model
''' runs.
''' </summary>
Module GlbProject
    Public proj As Project = New Project
    Public Class Project
        Public ParentModel As Model
        Public ChildModel As Model

        ''' <summary>
        ''' Created on first read of Models, so callers never see Nothing here.
        ''' </summary>
        Private _Models As List(Of Model)
        Public ReadOnly Property Models() As List(Of Model)
            Get
                If _Models Is Nothing Then
                    _Models = New List(Of Model)
                End If
                Return _Models
            End Get
        End Property

        Public Sub_Bry_File_Location As String
        Public Interface_Path As String


        Public MSData As New MultiSysData
        Public lstMSGroups As List(Of MSGroup) = New List(Of MSGroup)
        ''' <summary>
        ''' Maps each node of mdlNodes to its model; RunMSMdlAndChildren looks up every node it
        ''' visits, so a node missing from this dictionary throws KeyNotFoundException.
        ''' </summary>
        Public dicModelNodes As Dictionary(Of TreeNode, Model) = New Dictionary(Of TreeNode, Model)
        Public mdlNodes As TreeView = New TreeView
        Public shadowMaterial As GlbMat.Material
        ''' <summary>
        ''' Overwrites three kinds of ASCII files under path: one MSStatGroup_i.dat per group
        ''' holding the parent model's SwMultiSys value, MSErrStat.dat holding 1, and MSErrSum.dat
        ''' with one row per model.
        ''' </summary>
        Public Sub Create_MS_Files(ByVal path As String)
            ' Group numbers start at 1, so the first group writes MSStatGroup_1.dat; a Short
            ' counter overflows after 32767 groups.
            Dim i As Short = 0
            For Each g As MSGroup In GlbProject.proj.lstMSGroups
                i = i + 1
                Dim moz As Short = g.ParentModel.ModelVars.SwMultiSys
                My.Computer.FileSystem.WriteAllText(path & "\" & "MSStatGroup_" & CStr(i) & ".dat", "   " & CStr(moz) & vbCrLf, False, System.Text.Encoding.ASCII)
            Next

            My.Computer.FileSystem.WriteAllText(path & "\" & "MSErrStat.dat", "   1" & vbCrLf, False, System.Text.Encoding.ASCII)

            Dim zero As String = ".00000E+00"
            Dim spc As String = "          "
            Dim the As String = "   "
            Dim the1 As String = the & the
            Dim parent As String = "   1      "
            Dim child As String = "   0      "
            Dim pc As String = "   2      "
            ' Three zero fields separated by ten spaces, reused unchanged on every row.
            Dim errList As String = zero & spc & zero & spc & zero
            Dim errSum As String = ""
            Dim displ As Short = 0
            For Each m As Model In proj.Models
                displ = displ + 1
                ' Each row is the index, six spaces, the child marker and the zeros, so the second
                ' model gives "   2         0      .00000E+00          .00000E+00
                ' .00000E+00".
                errSum = errSum & the & CStr(displ) & the1 & child & errList & vbCrLf
            Next

            My.Computer.FileSystem.WriteAllText(path & "\" & "MSErrSum.dat", errSum, False, System.Text.Encoding.ASCII)
        End Sub
        Public Sub CreateInterfaceFiles(ByVal interDirectory As String, ByVal blnInternalAir As Boolean)
            Dim fullPath = interDirectory & "\Interface.dat"
            ' Interface_Path is set before the file is written because Create_MS_Files and
            ' RunMSMdl both build paths from it.
            proj.Interface_Path = User.getFilePathFromFileName(fullPath)

            ' FileMode.Create truncates any existing Interface.dat.
            Dim FStream As New System.IO.FileStream(fullPath, System.IO.FileMode.Create)
            Dim SWriter As New System.IO.StreamWriter(FStream, System.Text.Encoding.ASCII)

            Try
                ' Header section: the group count, then one line per group with its 1-based index
                ' and the SwMultiSys values of its parent and child models.
                SWriter.WriteLine(" " & proj.lstMSGroups.Count)
                Dim ids As Short = 0
                For Each g As MSGroup In GlbProject.proj.lstMSGroups
                    ids = ids + 1
                    Dim moz As Short = g.ParentModel.ModelVars.SwMultiSys
                    Dim mos As Short = g.ChildModel.ModelVars.SwMultiSys
                    SWriter.WriteLine(" " & CStr(ids) & " " & CStr(moz) & " " & CStr(mos))
                Next
                ' Second section restarts numbering at 1, so each group's index line here matches
                ' its header line and is followed by the lines from Create_Interface_Info_Lines.
                ids = 0
                For Each g As MSGroup In GlbProject.proj.lstMSGroups
                    ids = ids + 1
                    SWriter.WriteLine(" " & CStr(ids))
                    Dim lines As List(Of String)
                    lines = Create_Interface_Info_Lines(g.ParentModel, g.ChildModel, blnInternalAir)
                    For Each line As String In lines
                        SWriter.WriteLine(line)
                    Next

                Next
            Catch e As Exception
                Throw e
            Finally
                ' The Finally block closes the writer and stream even when a write fails;
                ' Create_MS_Files runs only if no exception escaped.
                SWriter.Flush()
                SWriter.Close()
                FStream.Close()
            End Try
            Create_MS_Files(proj.Interface_Path)
        End Sub
        Public Sub RunMultiSystem_new(Optional create_input As Boolean = True, Optional overwrite_solution As Boolean = False, Optional runDirectory As String = "")
            'Running multiple systems
            If proj.lstMSGroups.Count < 1 Then
                Throw New Exception("There must be at least a parent and a child model")
            End If
            ' RunMSMdl changes CMod and does not restore it if it throws, so the Finally block
            ' here puts back the model that was current before the run.
            Dim CModSave As Model = CMod
            Try
                Dim str As String = ""
                Dim err As String = ""
                Dim SolverLoc As String = My.Application.Info.DirectoryPath & "\" & Solver_Name

                ' Only root nodes are looped here; RunMSMdlAndChildren reaches deeper levels.
                For Each tnd As TreeNode In proj.mdlNodes.Nodes
                    RunMSMdlAndChildren(tnd, create_input, SolverLoc, overwrite_solution, runDirectory)
                Next

            Catch ex As Exception
                Throw ex
            Finally
                CMod = CModSave
            End Try
        End Sub
        ''' <summary>
        ''' Makes mdl the current model, picks a results folder, writes the .inp file there when
        ''' create_input is set, and calls run.RunModel with the solver path and the interface
        ''' folder.
        ''' </summary>
        Private Sub RunMSMdl(ByVal mdl As Model, ByVal create_input As Boolean, ByVal solverLoc As String, Optional overwrite_solution As Boolean = False, Optional runDirectory As String = "")
            Dim CModSave = CMod
            CMod = mdl
            Dim str As String = ""
            Dim err As String = ""
            Dim inpFileName As String
            Dim resultsLocation As String
            ' With overwrite_solution and no runDirectory, the folder is the highest existing
            ' Name_RunN (with _Run1 and _Run2 present it is _Run2, or _Run1 if none exist), and it
            ' is not created here.
            If overwrite_solution Then
                resultsLocation = runDirectory


                If runDirectory = "" Then 'the user has not provided us with a destination for the soultion files
                    Dim defaultDirectoryName As String = CMod.FilePath & "\" & CMod.Name & "_Run"
                    Dim i As Integer = 1
                    resultsLocation = defaultDirectoryName & CType(i, String)
                    While System.IO.Directory.Exists(defaultDirectoryName & CType(i, String))
                        resultsLocation = defaultDirectoryName & CType(i, String)
                        i += 1
                    End While
                End If

                inpFileName = resultsLocation & "\" & "Eflo_fname.dat"
                resultsLocation = resultsLocation & "\" & CMod.Name & ".inp"
            Else
                ' Without overwrite_solution, the first unused Name_RunN is chosen and created:
                ' with _Run1 and _Run2 present, _Run3 is made.
                resultsLocation = runDirectory
                If runDirectory = "" Then 'the user has not provided us with a destination for the soultion files
                    Dim defaultDirectoryName As String = CMod.FilePath & "\" & CMod.Name & "_Run"
                    Dim i As Integer = 1
                    resultsLocation = defaultDirectoryName & CType(i, String)
                    While System.IO.Directory.Exists(resultsLocation)
                        i += 1
                        resultsLocation = defaultDirectoryName & CType(i, String)
                    End While
                End If
                If (Not System.IO.Directory.Exists(resultsLocation)) Then
                    System.IO.Directory.CreateDirectory(resultsLocation)
                End If
                inpFileName = resultsLocation & "\" & "Eflo_fname.dat"
                ' From here resultsLocation holds the full path of the .inp file, not the folder.
                resultsLocation = resultsLocation & "\" & CMod.Name & ".inp"
            End If
            If create_input Then
                ' The interface path is passed with a trailing backslash so it can be used
                ' directly as a folder prefix.
                CMod.Create_Input_File(resultsLocation, False, True, proj.Interface_Path & "\")
            End If
            run.RunModel(resultsLocation, solverLoc, proj.Interface_Path & "\")
            CMod = CModSave
        End Sub
        ''' <summary>
        ''' Post-order walk: all child nodes, and their children, are run before the node's own
        ''' model, so child models are solved before their parents.
        ''' </summary>
        Private Sub RunMSMdlAndChildren(ByVal mdlNd As TreeNode, ByVal create_input As Boolean, ByVal solverLoc As String, Optional overwrite_solution As Boolean = False, Optional runDirectory As String = "")
            For Each nd As TreeNode In mdlNd.Nodes
                Call RunMSMdlAndChildren(nd, create_input, solverLoc, overwrite_solution, runDirectory)
            Next
            Call RunMSMdl(proj.dicModelNodes(mdlNd), create_input, solverLoc, overwrite_solution, runDirectory)

        End Sub

        ''' <summary>
        ''' One parent/child pairing; its position in lstMSGroups sets the group number written to
        ''' Interface.dat and MSStatGroup_i.dat.
        ''' </summary>
        Public Class MSGroup
            Public ParentModel As Model
            Public ChildModel As Model
        End Class
    End Class
End Module
