''' <summary>
''' Arranges all open models into a nesting tree by region containment, places shadow blocks in each
''' parent model for its child's regions, writes the interface files and starts the multi-system
''' solver. The buttons follow that order: the model-tree step enables interface creation, and
''' interface creation enables both run buttons. All steps share state through projE: the
''' node-to-model map, the parent/child groups, the model list and the interface path. Several steps
''' switch the global EMod to another model and then set it back to the model that was current
''' before.
''' </summary>
Public Class formMultiSys
    Inherits ControlTemplate

    ''' <summary>
    ''' Errors from RemoveTab are reported through User.PrintErr and are not passed on to the
    ''' caller.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmMultiSys)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
            Exit Sub
        End Try
    End Sub
    Private Sub MdlTreeButton_Click(sender As Object, e As EventArgs) Handles MdlTreeButton.Click
        'Calculate model tree
        Dim storemodel = EMod
        Try
            ' The exception goes to the Catch below, which prints it, so nothing is rebuilt and
            ' Panel1 stays as it was.
            If GlbModels.Count = 1 Then
                Throw New Exception("Only one model is open. Please open the other models for the multi system solution.")
            Else
                Panel1.Enabled = True
            End If
            ' Fresh nodes are made on each click, so the tree, the root collection and the
            ' node-to-model map are all cleared to keep them matched.
            TreeView1.Nodes.Clear()
            projE.mdlNodes.Nodes.Clear()
            projE.dicModelNodes.Clear()
            For Each mdl In GlbModels
                Dim mdlNode As New TreeNode(mdl.Name)
                projE.mdlNodes.Nodes.Add(mdlNode)
                projE.dicModelNodes.Add(mdlNode, mdl)
            Next
            ' Nesting is done on the nodes in projE.mdlNodes, which are the keys of dicModelNodes.
            ' TreeView1 only gets clones of them for display.
            CalcHierarchyOfTNCol(projE.mdlNodes.Nodes)
            For Each nod As TreeNode In projE.mdlNodes.Nodes
                Dim nod2tv As TreeNode = nod.Clone
                TreeView1.Nodes.Add(nod.Clone)
                nod2tv.ExpandAll()
            Next
            For Each tn As TreeNode In TreeView1.Nodes
                tn.Expand()
                tn.ExpandAll()
            Next
            ' Rebuilt from the new hierarchy, with one group for each parent-child edge.
            projE.lstMSGroups.Clear()
            CreateMSGroupsOfTNCol(projE.mdlNodes.Nodes)


            'create shadow blocks
            storemodel = EMod
            ' Old shadow blocks are deleted from every model first, so clicking again does not
            ' stack duplicates.
            For Each mdl In GlbModels
                For Each ss In mdl.ShadowBlocks
                    ss.Delete()
                Next
                mdl.ShadowBlocks.Clear()
            Next
            For Each mg In projE.lstMSGroups
                ' getShadowBlocksFromModel works on EMod, so EMod points at the child while its
                ' regions are read. It then points at the parent, whose Solids_Dict gives the
                ' naming index.
                EMod = mg.ChildModel
                Dim internalair As Boolean = InternalAirCheckBox.Checked
                Dim blks As New List(Of Region)
                blks = getShadowBlocksFromModel(internalair, False)
                EMod = mg.ParentModel
                For Each blk In blks
                    Dim ss As New ShadowBlock
                    ' The block name is the child model's name, an underscore and the next free
                    ' index for that prefix in the parent's Solids_Dict.
                    ss.create_shadow_block(mg.ChildModel.Name & "_" & User.getNextNameIndexDict(mg.ChildModel.Name & "_", EMod.Solids_Dict), blk.X1, blk.Y1, blk.Z1, blk.X2, blk.Y2, blk.Z2)
                Next
            Next
            EMod = storemodel

            CreateInterfaceButton.Enabled = True

        Catch ex As Exception
            EMod = storemodel
            User.PrintErr(ex, False, "")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Finds the first pair of models where one region lies inside the other, moves the inner node
    ''' under the outer one and recurses into the outer node's children. It then scans again until
    ''' no pair remains, or until 200 passes have run.
    ''' </summary>
    Private Sub CalcHierarchyOfTNCol(ByVal tnColl As TreeNodeCollection)

        'create a loop to make sure we don't get stuck
        Dim i As Integer = 0
        Do While i < 200
            i += 1
            Dim ParentNode As TreeNode = Nothing
            Dim NodeToRemove As TreeNode = Nothing

            For Each modelnode As TreeNode In tnColl
                For Each secondnode As TreeNode In tnColl
                    If Object.ReferenceEquals(modelnode, secondnode) Then
                    Else
                        Dim Model1 As EModel = projE.dicModelNodes(modelnode)
                        Dim Model2 As EModel = projE.dicModelNodes(secondnode)
                        ' Regions inside each other both ways (equal regions) make modelnode the
                        ' parent if its model has SwCFD set, otherwise secondnode. If only Model1
                        ' is inside Model2, secondnode becomes the parent. For example, a model A
                        ' inside B moves under B.
                        If User.objCompletelyInsideRegion(Model1.Region, Model2.Region) Then
                            If User.objCompletelyInsideRegion(Model2.Region, Model1.Region) Then
                                If Model1.ModelVars.SwCFD Then
                                    ParentNode = modelnode
                                    NodeToRemove = secondnode
                                    Exit For
                                Else
                                    ParentNode = secondnode
                                    NodeToRemove = modelnode
                                    Exit For
                                End If
                            Else
                                ParentNode = secondnode
                                NodeToRemove = modelnode
                                Exit For
                            End If
                        Else
                            ' Only Model2 inside Model1: modelnode becomes the parent.
                            If User.objCompletelyInsideRegion(Model2.Region, Model1.Region) Then
                                ParentNode = modelnode
                                NodeToRemove = secondnode
                                Exit For
                            End If
                        End If
                    End If
                Next
                ' Both loops stop as soon as a pair is found, because the collection is changed
                ' right after and cannot be enumerated while it changes.
                If ParentNode IsNot Nothing Then Exit For
            Next
            If ParentNode Is Nothing Then
                Exit Do
            Else
                ' The node is removed before it is added, because a TreeNode can belong to only
                ' one collection. The recursive call then nests any siblings that landed under the
                ' same parent.
                tnColl.Remove(NodeToRemove)
                ParentNode.Nodes.Add(NodeToRemove)
                CalcHierarchyOfTNCol(ParentNode.Nodes)
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Walks the tree depth-first and adds one group per edge. A chain A&gt;B&gt;C gives the groups
    ''' A-B and then B-C.
    ''' </summary>
    Private Sub CreateMSGroupsOfTNCol(ByVal tnColl As TreeNodeCollection)
        For Each parentnode As TreeNode In tnColl
            For Each childnode As TreeNode In parentnode.Nodes
                Dim msg As New ProjectE.MSGroup
                msg.ParentModel = projE.dicModelNodes(parentnode)
                msg.ChildModel = projE.dicModelNodes(childnode)
                projE.lstMSGroups.Add(msg)
                CreateMSGroupsOfTNCol(childnode.Nodes)
            Next
        Next
    End Sub
    Private Sub CreateInterfaceButton_Click(sender As Object, e As EventArgs) Handles CreateInterfaceButton.Click
        Try
            SaveFileDialog2.Title = "Navigate to desired location for interface directory and ""Save"""
            SaveFileDialog2.Filter = "Data Files(*.dat)|*.dat"
            SaveFileDialog2.FileName = "Interface.dat"
            If SaveFileDialog2.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Stays disabled if CreateInterfaceFiles throws, so no run can start without
                ' interface files.
                RunMultiSystemButton.Enabled = False
                ' Only the folder of the chosen file is passed on as the interface path.
                Dim interfacePath As String = User.getFilePathFromFileName(SaveFileDialog2.FileName)
                projE.Models.Clear()
                For Each mdl In GlbModels
                    ' Each model first gets its 1-based position in GlbModels, and the group loop
                    ' then overrides this. In the chain A>B>C, B is set to 2 by A-B and then to 1
                    ' by B-C, so it ends as 1. A model in no group keeps its position, for example
                    ' 3.
                    mdl.ModelVars.SwMultiSys = GlbModels.IndexOf(mdl) + 1
                    projE.Models.Add(mdl)
                Next
                For Each msg In projE.lstMSGroups
                    msg.ChildModel.ModelVars.SwMultiSys = 2
                    msg.ParentModel.ModelVars.SwMultiSys = 1
                Next
                projE.CreateInterfaceFiles(interfacePath, InternalAirCheckBox.Checked)
                RunMultiSystemButton.Enabled = True
                RunMSwoInpButton.Enabled = True
                MsgBox("Interface Files created successfully.")
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
            Exit Sub
        End Try
    End Sub
    Private Sub RunMultiSystemButton_Click(sender As Object, e As EventArgs) Handles RunMultiSystemButton.Click
        Try
            ' The first argument asks for new input files. The overwrite flag comes from
            ' OverwriteCheckBox.
            projE.RunMultiSystem_new(True, OverwriteCheckBox.Checked, "")
        Catch ex As Exception
            User.PrintErr(ex, False, "")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Runs the child model and then the parent model with the interface path, creating each input
    ''' file first when create_input is True. EMod is restored in Finally whatever the outcome.
    ''' </summary>
    Private Sub RunMultiSystem(Optional ByVal create_input As Boolean = True)
        If projE.ParentModel Is Nothing OrElse projE.ChildModel Is Nothing Then
            Throw New Exception("There must be a parent and a child model")
        End If

        Dim store As EModel = EMod
        Try

            Dim InputFileName As String = ""
            Dim OutputFileName As String = ""
            Dim solverPath As String = My.Application.Info.DirectoryPath & "\" & Solver_Name
            projE.ParentModel.ModelVars.SwMultiSys = 1
            projE.ChildModel.ModelVars.SwMultiSys = 2

            EMod = projE.ChildModel
            InputFileName = EMod.FilePath & "\Eflo_fname.dat"
            OutputFileName = EMod.FilePathAndName & ".inp"

            If create_input Then
                EMod.Create_Input_File(InputFileName, OutputFileName, True, "")
            End If
            run.RunModel(OutputFileName, solverPath, projE.Interface_Path & "\")

            ' Pending UI events are processed, then the code waits two seconds before the parent
            ' model is prepared and run.
            User.DoEvents()
            System.Threading.Thread.Sleep(2000)

            EMod = projE.ParentModel
            InputFileName = EMod.FilePath & "\Eflo_fname.dat"
            OutputFileName = EMod.FilePathAndName & ".inp"

            If create_input Then
                EMod.Create_Input_File(InputFileName, OutputFileName, True, "")
            End If
            run.RunModel(OutputFileName, solverPath, projE.Interface_Path & "\")

        Catch ex As Exception
            Throw ex
        Finally
            EMod = store
        End Try
    End Sub

    Private Sub RunMSwoInpButton_Click(sender As Object, e As EventArgs) Handles RunMSwoInpButton.Click
        Try
            ' Runs without new input files and with overwrite on, so it relies on existing input
            ' files. VisibleChanged enables this button only when both .inp files are present.
            projE.RunMultiSystem_new(False, True, "")
        Catch ex As Exception
            User.PrintErr(ex, False, "")
            Exit Sub
        End Try
    End Sub

    Private Sub formMultiSys_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        Try
            If Visible Then
                ' Button states are set from files on disk only when projE already has a parent
                ' and a child model; otherwise they are left as they are.
                If projE.ParentModel IsNot Nothing AndAlso projE.ChildModel IsNot Nothing Then
                    CreateInterfaceButton.Enabled = True
                    ' Running needs Interface.dat in the interface path. Running without input
                    ' also needs the .inp files of both the parent and the child.
                    If System.IO.File.Exists(projE.Interface_Path & "\Interface.dat") Then
                        RunMultiSystemButton.Enabled = True
                        If System.IO.File.Exists(projE.ParentModel.FilePathAndName & ".inp") AndAlso System.IO.File.Exists(projE.ChildModel.FilePathAndName & ".inp") Then
                            RunMSwoInpButton.Enabled = True
                        Else
                            RunMSwoInpButton.Enabled = False
                        End If
                    Else
                        RunMultiSystemButton.Enabled = False
                        RunMSwoInpButton.Enabled = False
                    End If
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
            Exit Sub
        End Try
    End Sub
End Class
