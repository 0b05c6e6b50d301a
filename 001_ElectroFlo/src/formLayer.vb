''' <summary>
''' Tab panel for the copper layers of a board solid: blyr.create_board_layers, which turns into
''' modify_board_layers when the board already has layers. The layers are typed as
''' "[thickness oz inOz amin material]" groups, one per layer.
''' </summary>
Public Class formLayer

    Private Sub formLayer_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible AndAlso EMod IsNot Nothing Then
                Dim sel As String = cboBoard.Text
                cboBoard.Items.Clear()
                For Each sol As GlbGeom.Solid In EMod.Solids
                    cboBoard.Items.Add(sol.Name)
                Next
                cboBoard.SelectedItem = sel
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub cboBoard_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBoard.SelectedIndexChanged
        Try
            ' A board that already has layers shows its settings.
            If EMod.lstBoardsLayers.ContainsKey(cboBoard.Text) Then
                Dim blyr As GlbLayer.BoardLayers = EMod.lstBoardsLayers(cboBoard.Text)
                chkSpecifyDim.Checked = blyr.SpecifyDimension
                chkIncludeLayers.Checked = blyr.IncludeAllLayers
                chkTopIsLayer.Checked = blyr.TopOfBoardIsLayer
                chkRecreateMat.Checked = blyr.RecreateMatAtRun
                txtLayers.Text = blyr.getLayerStr()
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            Dim blyr As New GlbLayer.BoardLayers
            blyr.create_board_layers(cboBoard.Text, CStr(chkSpecifyDim.Checked), CStr(chkIncludeLayers.Checked), CStr(chkTopIsLayer.Checked), _
                                     txtLayers.Text.Trim, CStr(chkRecreateMat.Checked))
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmLayer)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
