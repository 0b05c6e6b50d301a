''' <summary>
''' Shows and edits the turbulence settings held in EMod.TurbVars. Each time the form becomes
''' visible, every field is filled from those settings, and the model and parameter groups are
''' enabled only in Expert GUI mode. Apply sends the combo index, both checkbox states and the raw
''' text of every field to EMod.modify_turbulent_params. The combo selection resizes the
''' boundary-condition group and moves the bottom panel under it. Every handler reports exceptions
''' through User.PrintErr instead of letting them escape.
''' </summary>
Public Class formTrbPar

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try

            ' Index 1 shows the enhanced panel and ends the group 3 pixels below it, so a panel
            ' with Top 40 and Height 60 gives a group height of 103. Index 0, and any other index,
            ' hides the panel and ends the group 3 pixels below the intensity box.
            If (ComboBox1.SelectedIndex = 0) Then
                EnhancedPanel.Visible = False
                TurbBCsGroupBox.Height = (InIntensityTextBox.Top + InIntensityTextBox.Height + 3)
            ElseIf (ComboBox1.SelectedIndex = 1) Then
                EnhancedPanel.Visible = True
                TurbBCsGroupBox.Height = (EnhancedPanel.Top + EnhancedPanel.Height + 3)
            Else
                EnhancedPanel.Visible = False
                TurbBCsGroupBox.Height = (InIntensityTextBox.Top + InIntensityTextBox.Height + 3)
            End If
            ' This runs after the height change so the bottom panel stays 3 pixels under the
            ' group, whatever its new size.
            BottomPanel.Top = (TurbBCsGroupBox.Top + TurbBCsGroupBox.Height + 3)


        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmTrbPar)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub formTrbPar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            KEpsGroupBox.Width = TurbModelGroupBox.Width
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub formTrbPar_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            ' Edits that were never applied are replaced by the stored values each time the form
            ' is shown again.
            If (Me.Visible = True) Then
                With EMod.TurbVars
                    CmuTextBox.Text = CStr(.Cmu)
                    C1TextBox.Text = CStr(.C1)
                    C2TextBox.Text = CStr(.C2)
                    C3TextBox.Text = CStr(.C3)
                    SigKTextBox.Text = CStr(.Sigma_K)
                    SigETextBox.Text = CStr(.Sigma_Epsilon)
                    PandtlTextBox.Text = CStr(.P_and_Tl)
                    KappaTextBox.Text = CStr(.Kappa)
                    KRelaxTextBox.Text = CStr(.K_Relax)
                    ERelaxTextBox.Text = CStr(.E_Relax)
                    IterationsTextBox.Text = CStr(.Max_Iterations)
                    KErrorTextBox.Text = CStr(.K_Error)
                    EpsErrorTextBox.Text = CStr(.Eps_Error)
                    MuTErrorTextBox.Text = CStr(.Mu_T_Error)
                    BuoyancyCheckBox.Checked = .Buoyancy
                    InletBoundaryCheckBox.Checked = .Inlet_Boundary
                    InletHDiamTextBox.Text = CStr(.Inlet_Hydraulic_Diameter)
                    ViscosityRatioTextBox.Text = CStr(.Viscosity_Ratio)
                    InIntensityTextBox.Text = CStr(.Inlet_Intensity)
                    AmuTextBox.Text = CStr(.Amu)
                    ReynCritTextBox.Text = CStr(.Reynolds_Critical)
                    ' Changing the index here raises SelectedIndexChanged, so the layout follows
                    ' the stored type. If the index is already equal, the event does not fire and
                    ' the current layout stays.
                    ComboBox1.SelectedIndex = .Type
                End With
                Dim mode_outside As Boolean = False
                ' The model and parameter groups can be edited only in Expert mode; in every other
                ' mode they are read-only.
                If (GlbPreferences.prefs.GUImode = GlbPreferences.Preferences.guiModeEnum.Expert) Then
                    mode_outside = True
                End If
                TurbModelGroupBox.Enabled = mode_outside
                KEpsGroupBox.Enabled = mode_outside
                FixedParamsPanel.Enabled = mode_outside

            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub


    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try

            ' The argument order must match the method's parameter list. The numeric fields go as
            ' unconverted text, and the combo index is the same value that is loaded back from
            ' .Type.
            EMod.modify_turbulent_params(ComboBox1.SelectedIndex, CmuTextBox.Text, C1TextBox.Text, C2TextBox.Text, C3TextBox.Text, _
                                         SigKTextBox.Text, SigETextBox.Text, PandtlTextBox.Text, KappaTextBox.Text, KRelaxTextBox.Text, _
                                         ERelaxTextBox.Text, IterationsTextBox.Text, KErrorTextBox.Text, EpsErrorTextBox.Text, MuTErrorTextBox.Text, _
                                         BuoyancyCheckBox.Checked, InletBoundaryCheckBox.Checked, InletHDiamTextBox.Text, ViscosityRatioTextBox.Text, InIntensityTextBox.Text, _
                                         AmuTextBox.Text, ReynCritTextBox.Text)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub


End Class 'class: formTrbPar
