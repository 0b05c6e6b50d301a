''' <summary>
''' Wizard import step: an IDF board (.emn with its .emp) or a CAD STEP file.
''' </summary>
Public Class wizGeomImport

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub IDFButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDFButton.Click
        Try
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                ' IDFImport adds the .EMN and .EMP extensions itself.
                IDFReader.IDFImport(IO.Path.ChangeExtension(OpenFileDialog1.FileName, Nothing))
                frmWizard.NextButton.Enabled = EMod.MeshProperties.KeyPntsX.Count > 0
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub StepButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StepButton.Click
        Try
            frmDraw3D.OGLControl.ImportModel(IE.ModelFormat.STEP)
            frmWizard.NextButton.Enabled = EMod.MeshProperties.KeyPntsX.Count > 0
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
