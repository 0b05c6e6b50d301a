''' <summary>
''' Wizard mesh step: an automatic mesh at the chosen density. Next is allowed once a mesh exists.
''' </summary>
Public Class wizMesh

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' With zero sizes Create_Mesh sizes the cells from the largest model extent: resolution 1
    ''' divides it by 100 (fine), 0 by 50 (medium) and 2 by 25 (coarse).
    ''' </summary>
    Private Sub CreateMeshButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateMeshButton.Click
        Try
            Dim resolution As Byte = 0
            If FineRadioButton.Checked Then
                resolution = 1
            ElseIf CoarseRadioButton.Checked Then
                resolution = 2
            End If
            EMod.MeshProperties.Create_Mesh(0, 0, 0, 0, resolution)
            frmWizard.NextButton.Enabled = EMod.MeshProperties.imax > 0
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
