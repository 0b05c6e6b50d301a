''' <summary>
''' Radiation network: builds the network surfaces (radiation.create_radiation_network), computes
''' their viewfactors with RADVIEW.exe into "model.VIEWF.out", which the run copies to VIEW.DAT,
''' and sets surface emissivities (radiation.modify_radiation_surfs_emissivity).
''' </summary>
Public Class FoRMRAD
    Inherits ControlTemplate

    ''' <summary>
    ''' The surface limit is checked first; over the limit the reset panel opens and this throws.
    ''' </summary>
    Public Sub Calculate_ViewFactors()
        User.checkNumberRadSurfs()
        Calculate_ViewFactors_new()
        User.PrintComment("Radiation viewfactors calculated for " & EMod.BCRadiationNetworkPlanes.Count & " surfaces.", False)
    End Sub

    ''' <summary>
    ''' Writes View_In.dat, runs RADVIEW.exe and writes "model.VIEWF.out" (Radiation and clsRun).
    ''' </summary>
    Public Sub Calculate_ViewFactors_new()
        BCRadiation.Radiation.Calculate_ViewFactors_new()
    End Sub

    Private Sub FoRMRAD_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible AndAlso EMod IsNot Nothing Then NumSurfLabel.Text = EMod.BCRadiationNetworkPlanes.Count
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        Try
            BCRadiation.Radiation.create_radiation_network()
            NumSurfLabel.Text = EMod.BCRadiationNetworkPlanes.Count
            User.checkNumberRadSurfs()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CalcButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcButton.Click
        Try
            Calculate_ViewFactors()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub EmissButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmissButton.Click
        Try
            ' Surfaces are the 1-based positions in the network, as listed by the viewfactor display.
            Dim rad As New BCRadiation.Radiation
            rad.modify_radiation_surfs_emissivity(SurfacesTextBox.Text, EmissTextBox.Text)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmRad)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
