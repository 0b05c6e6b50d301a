''' <summary>
''' Runs the current model's solver job and then watches for its outcome. RunButton_Click builds the
''' job folder from the model path and the entered name, starts the run, and stores the expected
''' result and error-log paths in two fields. TimerJobCompletion_Tick polls for those files until
''' one appears. It then either offers to load the results or shows the log text. The other handlers
''' pick the job name, write an input file, show a model summary and enable advanced options only
''' for fully licensed users.
''' </summary>
Public Class formAnalysis
    ''' <summary>
    ''' Set by each run to the job folder plus the model name and ".vtr"; when this file appears,
    ''' the run is treated as successful.
    ''' </summary>
    Private resultName As String = ""
    ''' <summary>
    ''' Error.log in the same job folder; when it appears without a result file, the run is treated
    ''' as failed.
    ''' </summary>
    Private errLogName As String = ""

    Private Sub RunButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunButton.Click
        Try
            ' The status panel is cleared and its own timer runs only when chkADFlo3D is checked.
            If chkADFlo3D.Checked Then
                CtlRunStatus1.ClearResults()
                CtlRunStatus1.Visible = True
                CtlRunStatus1.Timer1.Start()
            Else
                CtlRunStatus1.Visible = False
                CtlRunStatus1.Timer1.Stop()
            End If

            Dim RecreateInput As Boolean = RecreateInputCheckBox.Checked
            Dim OverwriteExistingJob As Boolean = OverwriteCheckBox.Checked
            Dim CheckVIEW As Boolean = CheckVIEWCheckBox.Checked
            Dim SplitAirGaps As Boolean = GlbModelE.EMod.ModelVars.IsGoingToSplitAirSolid()
            ' The job folder sits under the model's path; for example, the name Job2 gives
            ' "<FilePath>\Job2".
            Dim newPath As String = GlbModelE.EMod.FilePath + "\" + NameTextBox.Text
            GlbRunE.run.RunOneModel(newPath, OverwriteExistingJob, CheckVIEW, RecreateInput, SplitAirGaps)
            resultName = newPath & "\" + GlbModelE.EMod.Name + ".vtr"
            errLogName = newPath & "\Error.log"
            ' Polling starts only after both paths are set; if RunOneModel throws, the timer is
            ' never started.
            TimerJobCompletion.Start()

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmAnalysis)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub OverwriteCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OverwriteCheckBox.CheckedChanged
        Try
            ' Checked reuses the highest existing job name so that job is overwritten; unchecked
            ' proposes the next new name.
            If OverwriteCheckBox.Checked Then
                NameTextBox.Text = GlbRunE.run.getHighestJobName()
            Else
                NameTextBox.Text = GlbRunE.run.getNextJobName()
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try

    End Sub

    Private Sub CreateInputButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateInputButton.Click
        Try
            ' An imax of zero counts as no mesh; the thrown message reaches the user through
            ' PrintErr below.
            If GlbModelE.EMod.MeshProperties.imax = 0 Then
                Throw New System.Exception("Please create mesh before creating input file")
            End If
            Dim File As String = GlbModelE.EMod.FilePath + "/Eflo_fname.dat"

            ' The input file is written beside the model as FilePathAndName plus ".inp".
            Dim InputFile As String = GlbModelE.EMod.FilePathAndName + ".inp"
            GlbModelE.EMod.Create_Input_File(InputFile, False)
            MsgBox("Input File Created successfully to: " + InputFile)

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub AdvancedCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdvancedCheckBox.CheckedChanged
        Try
            AdvancedGroupBox.Enabled = AdvancedCheckBox.Checked

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try

    End Sub

    Private Sub formAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' AdvancedCheckBox, and through it AdvancedGroupBox, stays disabled unless the user is
            ' fully licensed.
            If GlbDefinition.User.isFullyLicensed = True Then
                AdvancedCheckBox.Enabled = True
            Else
                AdvancedCheckBox.Enabled = False
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub btnModelSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModelSummary.Click
        Try
            GlbUtilityE.EUtil.modelsummary()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub TimerJobCompletion_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerJobCompletion.Tick
        Try
            ' The result file is checked first, so success wins if both files exist.
            If IO.File.Exists(resultName) Then
                ' The timer is stopped before the modal box so that later ticks cannot open repeat
                ' dialogs.
                TimerJobCompletion.Stop()
                If MsgBox("Run Completed Successfully, would you like to read results?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    MDI3D.ReadResults(resultName)
                End If
            Else
                ' If neither file exists yet, nothing happens and the next tick checks again.
                If IO.File.Exists(errLogName) Then
                    TimerJobCompletion.Stop()
                    Dim errData As String = IO.File.ReadAllText(errLogName)
                    MsgBox("Result was not created." + vbCrLf + vbCrLf + errData, MsgBoxStyle.Critical)
                End If
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub


End Class
