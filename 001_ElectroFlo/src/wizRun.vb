''' <summary>
''' Wizard run step: writes the input deck beside the model file and starts the solver there, so
''' the .inp and .vtr files that the wizard checks appear next to the model.
''' </summary>
Public Class wizRun

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub RunButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunButton.Click
        Try
            GlbRunE.run.RunOneModel(EMod.FilePath, True, False, True, EMod.ModelVars.IsGoingToSplitAirSolid())
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
