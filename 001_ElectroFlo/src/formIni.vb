''' <summary>
''' Tab panel for the model parameters of EMod: the analysis switches, initial temperature,
''' gravity, reference voltage, radiation limits, length unit and tolerance. Apply sends them all
''' together through model.modify_model.
''' </summary>
Public Class formIni

    Private Sub formIni_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            ' Refilled from the model each time the tab is shown, so edits never applied are
            ' discarded.
            If Me.Visible AndAlso EMod IsNot Nothing Then
                With EMod.ModelVars
                    Dim3DCheckBox.Checked = .Sw3D
                    TransientCheckBox.Checked = .swTransient
                    TurbulentCheckBox.Checked = .swTurb
                    TempTextBox.Text = CStr(.Temp)
                    GravityCheckBox.Checked = .GravSW
                    GravityTextBox.Text = CStr(.grav_mag)
                    GravXTextBox.Text = CStr(.grav_x)
                    GravYTextBox.Text = CStr(.grav_y)
                    GravZTextBox.Text = CStr(.grav_z)
                    ElectricalCheckBox.Checked = .swElect
                    VoltageTextBox.Text = CStr(.Voltage)
                    RadiationCheckBox.Checked = .swRad
                End With
                RadMinTextBox.Text = CStr(EMod.RadMin)
                RadMaxTextBox.Text = CStr(EMod.RadMax)
                ToleranceTextBox.Text = EMod.Tolerance

                cboUnit.Items.Clear()
                For Each u As GlbUnitE.UnitE In EMod.LengthUnits
                    cboUnit.Items.Add(u)
                Next
                cboUnit.SelectedItem = EMod.LengthUnit
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            ' The unit goes by name; the numbers are passed as typed and converted by the call.
            EMod.modify_model(Dim3DCheckBox.Checked, cboUnit.Text, TransientCheckBox.Checked, TurbulentCheckBox.Checked, TempTextBox.Text, _
                              GravityCheckBox.Checked, GravityTextBox.Text, GravXTextBox.Text, GravYTextBox.Text, GravZTextBox.Text, _
                              ElectricalCheckBox.Checked, VoltageTextBox.Text, RadiationCheckBox.Checked, RadMinTextBox.Text, RadMaxTextBox.Text, _
                              ToleranceTextBox.Text)
            ' A new tolerance can rebuild the key planes, so the views are redrawn.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmIni)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
