''' <summary>
''' Wizard page that picks CFD or non-CFD modelling, keeping the model's CFD flag and the wizard's
''' branching in step. Showing the page runs LoadValues, which sets the radio buttons from
''' EMod.ModelVars.SwCFD while settingRadio blocks the change handler, then sets the next step.
''' </summary>
Public Class wizCFD

    ''' <summary>
    ''' Starts True so radio changes raised before the first LoadValues never write to the model.
    ''' </summary>
    Public settingRadio As Boolean = True
    Public Sub New()

        ' This call is required by the Windows Form Designer.  
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Private Sub NonCFDRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NonCFDRadioButton.CheckedChanged
        Try

            ' Only user clicks pass this guard; the handler fires on either direction of change,
            ' covering both choices.
            If (settingRadio = False) Then
                EMod.modify_cfd_flag(CFDRadioButton.Checked)
                setNextStep()
            End If

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Public Sub LoadValues()

        settingRadio = True
        If (EMod.ModelVars.SwCFD) Then
            CFDRadioButton.Checked = True
        Else
            NonCFDRadioButton.Checked = True
        End If
        settingRadio = False

        setNextStep()

    End Sub

    Public Sub setNextStep()

        Dim searchStep As WizardStep = Nothing
        For Each tempstep As WizardStep In frmWizard.wizSteps
            If (tempstep.Name = "CFD") Then
                searchStep = tempstep
                Exit For
            End If
        Next

        If Not (searchStep Is Nothing) Then
            If (NonCFDRadioButton.Checked = True) Then
                ' Non-CFD sets 1 and CFD sets 2; if no step is named "CFD", nothing is changed.
                searchStep.NextSteps = 1
            Else
                searchStep.NextSteps = 2
            End If
        End If


    End Sub

    Private Sub wizCFD_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        Try
            ' Reloaded each time the page becomes visible, so it reflects the model's current
            ' flag.
            If (Me.Visible = True) Then LoadValues()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub
End Class
