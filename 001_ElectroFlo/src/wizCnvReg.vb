''' <summary>
''' Wizard step that puts convection on the outer surfaces of the model, facing the chosen axes.
''' </summary>
Public Class wizCnvReg

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub CreateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateButton.Click
        Try
            EUtil.createexternalconvections(XCheckBox.Checked, YCheckBox.Checked, ZCheckBox.Checked, ValueTextBox.Text)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
