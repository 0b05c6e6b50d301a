''' <summary>
''' Wizard step that builds the radiation network with its default parameters.
''' </summary>
Public Class wizRad

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub CreateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateButton.Click
        Try
            BCRadiation.Radiation.create_radiation_network()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
