''' <summary>
''' Emissivities of the model materials (material.modify_material_emissivity). Radiation network
''' surfaces made of a changed material take the new value.
''' </summary>
Public Class FoRMEPS
    Inherits ControlTemplate

    ''' <summary>
    ''' Each time the panel becomes visible, the list is refilled from EMod.Materials_Model, so it
    ''' shows the model's current materials; with no model loaded, the list is left as it was.
    ''' </summary>
    Private Sub FoRMEPS_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible AndAlso EMod IsNot Nothing Then
                User.RefreshListboxList(MatListBox, EMod.Materials_Model)
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub MatListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MatListBox.SelectedIndexChanged
        Try
            If MatListBox.SelectedItems.Count > 0 Then
                ' Only the first selected material's emissivity is shown. With several selected,
                ' Apply writes this one box value to all of them.
                EmissivityTextBox.Text = CType(MatListBox.SelectedItem, MaterialE).Emissivity
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            ' Every selected material gets the same box text. If one call throws, the loop stops
            ' and materials earlier in the selection keep their new value.
            For i As Integer = 0 To MatListBox.SelectedItems.Count - 1
                Dim mat As MaterialE = CType(MatListBox.SelectedItems(i), MaterialE)
                mat.modify_material_emissivity(mat.Name, EmissivityTextBox.Text)
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            ' Closing removes this panel's tab.
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmEps)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
