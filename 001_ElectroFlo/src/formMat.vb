''' <summary>
''' The material library (GlbMat.Materials). Cbomat lists the library names in library order, the
''' way MaterialE.create_material refills it, so its index is the library index.
''' </summary>
Public Class formMat
    Inherits ControlTemplate

    Private Sub formMat_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then LoadMaterials()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub LoadMaterials()
        Cbomat.Items.Clear()
        For Each mat As MaterialE In Materials
            Cbomat.Items.Add(mat.Name)
        Next
        If Cbomat.Items.Count > 0 Then Cbomat.SelectedIndex = 0
    End Sub

    Private Sub Cbomat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbomat.SelectedIndexChanged
        Try
            If Cbomat.SelectedIndex < 0 OrElse Cbomat.SelectedIndex > Materials.Count - 1 Then Return
            ' Library values are shown as stored (SI); the first table row gives Cp and K.
            Dim mat As MaterialE = Materials(Cbomat.SelectedIndex)
            RhoTextBox.Text = mat.Rho
            If mat.TempDepProps.Count > 0 Then
                CpTextBox.Text = mat.TempDepProps(0).Cp
                KTextBox.Text = mat.TempDepProps(0).Kx
            End If
            EmissivityTextBox.Text = mat.Emissivity
            ColorPicBox.BackColor = mat.Color()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        Try
            If Cbomat.SelectedIndex < 0 Then Return
            Dim mat As MaterialE = Materials(Cbomat.SelectedIndex)
            ' The library entry goes into the model (perm 0) with its own table, written as rows
            ' "[T Cp Kx Ky Kz]".
            Dim strTempDepProp As String = ""
            For Each tdp As TempDepProp In mat.TempDepProps
                strTempDepProp &= "[" & tdp.Temp & " " & tdp.Cp & " " & tdp.Kx & " " & tdp.Ky & " " & tdp.Kz & "]"
            Next
            Dim var As New MaterialE
            var.create_material(mat.Name, mat.SWorth, mat.SWTmp, mat.Rho, mat.ElecRho, mat.Alpha, mat.Tref, "", "0", _
                                strTempDepProp, User.getColorName(mat.Color()), mat.Emissivity)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            If Cbomat.SelectedIndex < 0 Then Return
            Dim var As New MaterialE
            var.delete_perm_material(Cbomat.Text)
            LoadMaterials()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmMat)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
