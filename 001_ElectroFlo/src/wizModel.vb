''' <summary>
''' First wizard step: open an existing model or create a new one. Next stays disabled until a
''' model is in memory.
''' </summary>
Public Class wizModel

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub OpenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenButton.Click
        Try
            MDI3D.OpenEFloModel()
            frmWizard.NextButton.Enabled = EMod IsNot Nothing
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        Try
            ' As on the start page: the open model is dealt with first, then the new one is made.
            MDI3D.CheckOpenedModel()
            MDI3D.CreateNewModel("")
            frmWizard.NextButton.Enabled = EMod IsNot Nothing
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
