''' <summary>
''' A start page control that lists recently opened models, example models and training examples,
''' and turns clicks on its links and list items into calls on MDI3D that open or create a model.
''' Recent files come from GlbPreferences.prefs.openedModels, and examples come from
''' GlbTraining.LoadApplicationHelp, with each example object kept in its list item's Tag. Every
''' handler catches its own exceptions and passes them to GlbDefinition.User.PrintErr rather than
''' letting them escape. The handlers that act on a model hide the control first. Showing the
''' control again rebuilds the recent list, so row positions stay matched to openedModels.
''' </summary>
Public Class ctlStartPageE

    ''' <summary>
    ''' Both lists are filled in sequence, so an exception while loading recent files skips loading
    ''' the examples.
    ''' </summary>
    Private Sub ctlStartPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadRecentFiles()
            LoadApplicationHelp()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows at most the first 15 entries of openedModels in stored order, each as the name from
    ''' getNameFromFileName followed by the full path in parentheses. For example, 20 stored paths
    ''' give 15 rows, and an empty collection gives none. Row i always matches openedModels item i,
    ''' which lstRecentFiles_ItemActivate relies on.
    ''' </summary>
    Private Sub LoadRecentFiles()
        Dim i As Integer = 0
        lstRecentFiles.Items.Clear()
        Dim max As Integer = 15
        While i < max AndAlso i < GlbPreferences.prefs.openedModels.Count
            Dim fileName As String = GlbPreferences.prefs.openedModels.Item(i)
            Dim text As String = GlbDefinition.User.getNameFromFileName(fileName) & " - (" & fileName & ")"
            lstRecentFiles.Items.Add(text)
            i += 1
        End While
    End Sub

    ''' <summary>
    ''' Examples go to lstExampleModels and training examples go to lstTrainingExs. Each item's Tag
    ''' holds its TrainingExample for the activate handlers. When LoadApplicationHelp returns
    ''' Nothing, lstExampleModels is still emptied and nothing is added.
    ''' </summary>
    Private Sub LoadApplicationHelp()
        Dim appHelp As GlbTraining.ApplicationHelp = GlbTraining.LoadApplicationHelp

        lstExampleModels.Items.Clear()

        If appHelp IsNot Nothing Then
            For Each ex As GlbTraining.TrainingExample In appHelp.examples
                Dim item As New ListViewItem(ex.display)
                item.Tag = ex
                lstExampleModels.Items.Add(item)
            Next
            For Each ex As GlbTraining.TrainingExample In appHelp.trainingExamples
                Dim item As New ListViewItem(ex.display)
                item.Tag = ex
                lstTrainingExs.Items.Add(item)
            Next
        End If
    End Sub

    Private Sub lblOpenModel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblOpenModel.LinkClicked
        Try
            Me.Visible = False
            MDI3D.OpenEFloModel()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub lblCreateModel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblCreateModel.LinkClicked
        Try
            Me.Visible = False
            ' CheckOpenedModel runs before CreateNewModel, and the empty string means no
            ' destination file is given.
            MDI3D.CheckOpenedModel()
            MDI3D.CreateNewModel("")
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilding on every show keeps the rows in step with openedModels, which may have changed
    ''' while the page was hidden.
    ''' </summary>
    Private Sub ctlStartPage_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then
                LoadRecentFiles()
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            System.Diagnostics.Process.Start("https://docs.example/hwhelp/2018/help/electroflo/")
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The selected row index is used directly as an index into openedModels, which is valid only
    ''' because LoadRecentFiles adds rows in that same order. Clearing the selection first keeps the
    ''' row from staying highlighted when the page is shown again.
    ''' </summary>
    Private Sub lstRecentFiles_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRecentFiles.ItemActivate
        Try

            If lstRecentFiles.SelectedItems.Count > 0 Then
                Me.Visible = False
                Dim index As Integer = lstRecentFiles.SelectedIndices(0)
                lstRecentFiles.SelectedItems.Clear()

                MDI3D.OpenFile(GlbPreferences.prefs.openedModels(index), "")
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the example's help first, then its model. A helpPath starting with "http" is passed to
    ''' Process.Start as it is, and any other non-empty value is resolved under the Examples folder
    ''' of PthGUI. isTraining does not affect the result.
    ''' </summary>
    Private Sub OpenTrainingExample(ByVal ex As GlbTraining.TrainingExample, ByVal isTraining As Boolean)

        If ex.helpPath <> "" Then
            If ex.helpPath.StartsWith("http") Then
                System.Diagnostics.Process.Start(ex.helpPath)
            Else
                System.Diagnostics.Process.Start(GlbDefinition.PthGUI & "Examples\" & ex.helpPath)
            End If
        End If

        ' If a file already exists at the destination and the user answers Yes, that file is
        ' opened. Otherwise the destination folder is made to exist, by copying the source model
        ' folder when there is one or by creating an empty folder, and a new model is created at
        ' the destination path.
        If ex.isNewModel Then
            If IO.File.Exists(ex.GetFullDestinationPath) AndAlso GlbDefinition.User.PrintWarn("Would you like to use the model you have already started on?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                MDI3D.OpenFile(ex.GetFullDestinationPath, "")
            Else
                'Copy the model to the Documents folder.
                If Not IO.Directory.Exists(IO.Path.GetDirectoryName(ex.GetFullDestinationPath)) Then
                    If IO.Directory.Exists(IO.Path.GetDirectoryName(ex.GetFullModelPath)) Then
                        GlbUtilityE.EUtil.CopyDirectory(IO.Path.GetDirectoryName(ex.GetFullModelPath), IO.Path.GetDirectoryName(ex.GetFullDestinationPath))
                    Else
                        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(ex.GetFullDestinationPath))
                    End If
                End If
                MDI3D.CheckOpenedModel()
                MDI3D.CreateNewModel(ex.GetFullDestinationPath)
            End If
        Else
            ' A ready-made example is copied under the user's docs directory into Examples,
            ' keeping the relative folders of modelPath. For example, a modelPath of Sub\Model
            ' becomes docs\Examples\Sub\Model.
            Dim efloFile As String = ex.GetFullModelPath
            If IO.File.Exists(efloFile) Then
                'copy to the Documents folder in a sub-folder called "Examples"
                Dim examplesDir As String = ""
                examplesDir = GlbDefinition.User.GetEFloDocsDir & "\Examples"
                If Not IO.Directory.Exists(examplesDir) Then
                    IO.Directory.CreateDirectory(examplesDir)
                End If
                Dim newExFile As String = examplesDir & "\" & ex.modelPath
                If Not IO.Directory.Exists(IO.Path.GetDirectoryName(newExFile)) Then
                    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(newExFile))
                End If

                Dim opened As Boolean = False

                ' Answering Yes opens the existing copy untouched. Answering No, or having no copy
                ' yet, copies the source folder into the destination folder before opening.
                If IO.File.Exists(newExFile) AndAlso GlbDefinition.User.PrintWarn("Would you like to use the model you have already started on?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    opened = True
                End If

                If Not opened Then
                    'Copy the model folder to the Examples folder.
                    GlbUtilityE.EUtil.CopyDirectory(IO.Path.GetDirectoryName(efloFile), IO.Path.GetDirectoryName(newExFile))
                End If

                MDI3D.OpenFile(newExFile, "")
            Else
                ' The exception reaches the calling handler's catch, so the user sees it through
                ' PrintErr.
                Throw New System.Exception("The example model < " & efloFile & " > does not exist in this location.")
            End If
        End If


    End Sub

    Private Sub lstExampleModels_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstExampleModels.ItemActivate
        Try

            If lstExampleModels.SelectedItems.Count > 0 Then
                Me.Visible = False
                Dim index As Integer = lstExampleModels.SelectedIndices(0)
                Dim item As ListViewItem = lstExampleModels.SelectedItems(0)
                lstExampleModels.SelectedItems.Clear()

                ' Only items whose Tag is a TrainingExample are opened. The page is already hidden
                ' and the selection cleared either way.
                If TypeOf (item.Tag) Is GlbTraining.TrainingExample Then
                    OpenTrainingExample(CType(item.Tag, GlbTraining.TrainingExample), False)
                End If

            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub lstTrainingExs_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTrainingExs.ItemActivate
        Try

            If lstTrainingExs.SelectedItems.Count > 0 Then
                Me.Visible = False
                Dim index As Integer = lstTrainingExs.SelectedIndices(0)
                Dim item As ListViewItem = lstTrainingExs.SelectedItems(0)
                lstTrainingExs.SelectedItems.Clear()

                If TypeOf (item.Tag) Is GlbTraining.TrainingExample Then
                    OpenTrainingExample(CType(item.Tag, GlbTraining.TrainingExample), True)
                End If

            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

End Class
