''' <summary>
''' Lets the user view and edit the solver settings held in EMod.SolverVars, as a tab that can be
''' removed. Each time the form becomes visible, every text box is refilled from the model, and
''' three group boxes are enabled only in Expert GUI mode. Apply passes all ten box texts to
''' EMod.modify_slv_params and then removes the tab. Close removes the tab without writing anything
''' back, and Reset repeats the refill. Each handler reports exceptions through User.PrintErr rather
''' than letting them escape.
''' </summary>
Public Class formSolverParam 

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            ' Values go over as raw text in this fixed order, and any parsing is left to
            ' modify_slv_params. If that call throws, RemoveTab is skipped, so the tab stays open
            ' with the user's edits.
            Call EMod.modify_slv_params(MaxFlowTextBox.Text, _
                                        MaxOverTextBox.Text, _
                                        MaxFieldTextBox.Text, _
                                        OverallTextBox.Text, _
                                        FlowTextBox.Text, _
                                        TemperatureTextBox.Text, _
                                        VelocityTextBox.Text, _
                                        PressureTextBox.Text, _
                                        ThermalRelaxationTextBox.Text, _
                                        FlowRelaxationTextBox.Text)
            RemoveTab(TabFrmSolverParam)
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub formSolverParam_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            ' Hiding the form raises this event too, and this check keeps that from refilling the
            ' boxes.
            If Me.Visible = True Then

                MaxOverTextBox.Text = EMod.SolverVars.Max_Iteration
                MaxFlowTextBox.Text = EMod.SolverVars.Max_Flow_Iteration
                MaxFieldTextBox.Text = EMod.SolverVars.Max_Field_Solver

                OverallTextBox.Text = EMod.SolverVars.Convergence_Tolerance
                FlowTextBox.Text = EMod.SolverVars.Flow_Tolerance

                TemperatureTextBox.Text = EMod.SolverVars.Temperature_Tolerance
                VelocityTextBox.Text = EMod.SolverVars.Velocity_Tolerance
                PressureTextBox.Text = EMod.SolverVars.Pressure_Tolerance

                ThermalRelaxationTextBox.Text = EMod.SolverVars.Thermal_Relaxation
                FlowRelaxationTextBox.Text = EMod.SolverVars.Flow_Relaxation

                Dim ExpertMode As Boolean = False
                ' Any mode other than Expert disables the three groups, though their boxes are
                ' still filled above.
                If GlbPreferences.prefs.GUImode = GlbPreferences.Preferences.guiModeEnum.Expert Then
                    ExpertMode = True
                End If
                ExtentGroupBox.Enabled = ExpertMode
                ConvergenceCtlsGroupBox.Enabled = ExpertMode
                TolerancesGroupBox.Enabled = ExpertMode
            End If
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            ' Nothing is written back, so unapplied edits are replaced from the model the next
            ' time the tab is shown.
            RemoveTab(TabFrmSolverParam)
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Drops edits not yet applied: the boxes are refilled from the model as when the tab is
    ''' shown.
    ''' </summary>
    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        Try
            formSolverParam_VisibleChanged(sender, e)
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub
End Class
