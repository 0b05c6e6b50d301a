''' <summary>
''' Tab panel that builds the mesh of the current model, or of all models, through
''' subm.Create_Mesh / subm.Create_AllMesh, and shows or hides it through the draw words.
''' </summary>
Public Class formMsh

    Private Sub formMsh_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible AndAlso EMod IsNot Nothing Then
                LoadSizes()
                If cboResolution.SelectedIndex < 0 Then cboResolution.SelectedIndex = 0
                AllModelsCheckBox.Enabled = GlbModelE.GlbModels.Count > 1
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub AutoCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoCheckBox.CheckedChanged
        ' Automatic sizes are chosen by the resolution; the typed sizes are not used then.
        cboResolution.Enabled = AutoCheckBox.Checked
        DxloTextBox.Enabled = Not AutoCheckBox.Checked
        DxhiTextBox.Enabled = Not AutoCheckBox.Checked
        DxmxTextBox.Enabled = Not AutoCheckBox.Checked
        GradeTextBox.Enabled = Not AutoCheckBox.Checked
    End Sub

    Private Sub CreateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateButton.Click
        Try
            Dim msh As New GlbMsh.Mesh
            Dim lo As String = DxloTextBox.Text, hi As String = DxhiTextBox.Text, mx As String = DxmxTextBox.Text, gr As String = GradeTextBox.Text
            ' Zero sizes make Create_Mesh pick them from the model extent and the resolution.
            If AutoCheckBox.Checked Then lo = "0" : hi = "0" : mx = "0" : gr = "0"
            If AllModelsCheckBox.Checked Then
                msh.Create_AllMesh(lo, hi, mx, gr)
            Else
                ' Block priority must be set before meshing, as everywhere else Create_Mesh runs.
                EMod.Block_Priority()
                msh.Create_Mesh(lo, hi, mx, gr, CByte(cboResolution.SelectedIndex))
            End If
            ' Shows the sizes actually used, which differ from the typed ones in automatic mode.
            LoadSizes()
            If ShowMeshCheckBox.Checked Then
                ShowMesh()
            Else
                ShowMeshCheckBox.Checked = True
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub ShowMeshCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowMeshCheckBox.CheckedChanged
        Try
            If ShowMeshCheckBox.Checked Then
                ShowMesh()
            Else
                ' An empty list of models hides every mesh.
                Dim drw As New GlbDrawE.Draw
                drw.Mesh("0", "[]")
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub LoadSizes()
        With EMod.MeshProperties
            DxloTextBox.Text = CStr(.Dxlo)
            DxhiTextBox.Text = CStr(.Dxhi)
            DxmxTextBox.Text = CStr(.Dxmx)
            GradeTextBox.Text = CStr(.Grade)
        End With
    End Sub

    Private Sub ShowMesh()
        Dim drw As New GlbDrawE.Draw
        If AllModelsCheckBox.Checked Then
            drw.AllMesh()
        Else
            drw.Mesh("1", "[" & EMod.FileName & "]")
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmMsh)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
