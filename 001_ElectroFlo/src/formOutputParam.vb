''' <summary>
''' Tab panel that chooses the result variables written by the solver, for the steady state and
''' for transient steps, and the transient print intervals, through model.modify_output_params.
''' </summary>
Public Class formOutputParam

    Private Sub formOutputParam_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            ' Refilled from the model each time the tab is shown.
            If Me.Visible AndAlso EMod IsNot Nothing Then
                With EMod.OutputVars
                    TempCheckBox.Checked = .Temperature
                    VelCheckBox.Checked = .Velocity
                    PressCheckBox.Checked = .Pressure
                    PowerCheckBox.Checked = .Power
                    KCheckBox.Checked = .K_Turb
                    EpsCheckBox.Checked = .Eps_Turb
                    MuTCheckBox.Checked = .Mu_Turb
                    VoltCheckBox.Checked = .Voltage
                    TrTempCheckBox.Checked = .TrTemperature
                    TrVelCheckBox.Checked = .TrVelocity
                    TrPressCheckBox.Checked = .TrPressure
                    TrPowerCheckBox.Checked = .TrPower
                    TrKCheckBox.Checked = .TrK_Turb
                    TrEpsCheckBox.Checked = .TrEps_Turb
                    TrMuTCheckBox.Checked = .TrMu_Turb
                    TrVoltCheckBox.Checked = .TrVoltage
                    ' Same "[t1 t2 dt]" form that modify_output_params reads back.
                    IntervalsTextBox.Text = ""
                    If .lstOutPrmIvls IsNot Nothing Then
                        For Each opi As EModel.OutPrmIvl In .lstOutPrmIvls
                            IntervalsTextBox.Text &= "[" & opi.t1 & " " & opi.t2 & " " & opi.PrintDt & "]"
                        Next
                    End If
                End With
                ' Transient output applies only to a transient model.
                TransientGroupBox.Enabled = EMod.ModelVars.swTransient
                IntervalsTextBox.Enabled = EMod.ModelVars.swTransient
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            ' The first argument (iterations) is only echoed by the call, so 0 is passed.
            EMod.modify_output_params("0", CStr(TempCheckBox.Checked), CStr(VelCheckBox.Checked), CStr(PressCheckBox.Checked), CStr(PowerCheckBox.Checked), _
                                      CStr(KCheckBox.Checked), CStr(EpsCheckBox.Checked), CStr(MuTCheckBox.Checked), CStr(VoltCheckBox.Checked), _
                                      CStr(TrTempCheckBox.Checked), CStr(TrVelCheckBox.Checked), CStr(TrPressCheckBox.Checked), CStr(TrPowerCheckBox.Checked), _
                                      CStr(TrKCheckBox.Checked), CStr(TrEpsCheckBox.Checked), CStr(TrMuTCheckBox.Checked), CStr(TrVoltCheckBox.Checked), _
                                      IntervalsTextBox.Text)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmOutputParam)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
