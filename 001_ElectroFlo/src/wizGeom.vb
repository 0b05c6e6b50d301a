''' <summary>
''' Wizard geometry step: create the geometry in the Geometry tab, or go on to the import step.
''' Next is allowed once key points exist.
''' </summary>
Public Class wizGeom

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub CreateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateButton.Click
        Try
            AddTab(TabFrmGeom, frmGeom, "Geometry", FormEnum.Geom)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' This step normally jumps past GeomImport (NextSteps 2). For this one move it steps into
    ''' it, and the jump is put back afterwards.
    ''' </summary>
    Private Sub ImportButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportButton.Click
        Try
            Dim ws As WizardStep = frmWizard.currentWizStep
            ws.NextSteps = 1
            Try
                frmWizard.NextStep()
            Finally
                ws.NextSteps = 2
            End Try
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
