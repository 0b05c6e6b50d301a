''' <summary>
''' Last wizard step: reads the results written beside the model file and opens the Results tab.
''' </summary>
Public Class wizResults

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ResultsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResultsButton.Click
        Try
            EUtil.readVTKresults(EMod.FilePathAndName & ".vtr")
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
