''' <summary>
''' Radiation Surfaces Reset: the size limits of the network surfaces
''' (model.modify_model_radiation_tol), then a rebuild of the network. User.checkNumberRadSurfs
''' opens this panel when a network has too many surfaces.
''' </summary>
Public Class formRadRst
    Inherits ControlTemplate

    Private Sub formRadRst_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible AndAlso EMod IsNot Nothing Then
                RadMinTextBox.Text = EMod.RadMin
                RadMaxTextBox.Text = EMod.RadMax
                NumSurfLabel.Text = EMod.BCRadiationNetworkPlanes.Count
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        Try
            EMod.modify_model_radiation_tol(RadMinTextBox.Text, RadMaxTextBox.Text)
            BCRadiation.Radiation.create_radiation_network()
            NumSurfLabel.Text = EMod.BCRadiationNetworkPlanes.Count
            User.checkNumberRadSurfs()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmRadRst)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
