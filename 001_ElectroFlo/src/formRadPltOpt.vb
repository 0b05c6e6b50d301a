''' <summary>
''' Radiation plot options: draws the radiation network surfaces, all of them or those on one
''' X, Y or Z plane (Radiation.GetPlanesByAxis). A pick in the views fills the plane's coordinate.
''' </summary>
Public Class formRadPltOpt
    Inherits ControlTemplate

    Private Sub PlotButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlotButton.Click
        Try
            Dim planes As List(Of GlbBC.PlaneMatEms) = EMod.BCRadiationNetworkPlanes
            If NormalRadioButton.Checked Then
                Dim rad As New BCRadiation.Radiation
                planes = rad.GetPlanesByAxis(XRadioButton.Checked, YRadioButton.Checked, ZRadioButton.Checked, _
                                             CDbl(XTextBox.Text), CDbl(YTextBox.Text), CDbl(ZTextBox.Text))
            End If
            ' The model is redrawn first so only the chosen surfaces stay highlighted.
            Call Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            For Each plnMatEms As GlbBC.PlaneMatEms In planes
                Draw_Plane(plnMatEms.Pln, New Pen(EMod.HighlightColor), False)
            Next
            RefreshGraphics()
            User.PrintComment(planes.Count & " radiation surfaces plotted.", False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub NormalRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NormalRadioButton.CheckedChanged
        Try
            NormalPanel.Enabled = NormalRadioButton.Checked
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmRadPltOpt)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
