''' <summary>
''' "Merge Key Planes" tab. Merge All merges every key pair closer than the tolerance
''' (key.merge_all_keys), or only the keys of the listed solids (key.merge_keys_of_solids). Step
''' Through locates the pairs (key.locate_keys) and opens the key merge tab to take them one by one.
''' </summary>
Public Class formKeyOpt

    Private Sub formKeyOpt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            cboShift.SelectedIndex = 1
            If ToleranceTextBox.Text = "" Then ToleranceTextBox.Text = EMod.Tolerance
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub chkMergeSelectedSolids_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMergeSelectedSolids.CheckedChanged
        ' Only Merge All can be limited to solids; locate_keys always looks at the whole model.
        txtSolidsToMergeKeys.Enabled = chkMergeSelectedSolids.Checked
        LocateButton.Enabled = Not chkMergeSelectedSolids.Checked
    End Sub

    Private Sub LocateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocateButton.Click
        Try
            Dim ky As New GlbKey.Key
            If ky.locate_keys(ToleranceTextBox.Text, CStr(XCheckBox.Checked), CStr(YCheckBox.Checked), CStr(ZCheckBox.Checked)) > 0 Then
                LoadNextKeyPlnPair()
                AddTab(TabFrmKeyMerge, frmKeyMerge, "Merge Key Pair", FormEnum.KeyMerge)
                frmKeyMerge.cboShift.SelectedIndex = cboShift.SelectedIndex
                frmKeyMerge.ShowPair()
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub MergeAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeAllButton.Click
        Try
            Dim ky As New GlbKey.Key
            If chkMergeSelectedSolids.Checked Then
                ky.merge_keys_of_solids(txtSolidsToMergeKeys.Text.Trim, ToleranceTextBox.Text, CStr(cboShift.SelectedIndex), _
                                        CStr(XCheckBox.Checked), CStr(YCheckBox.Checked), CStr(ZCheckBox.Checked))
            Else
                ky.merge_all_keys(ToleranceTextBox.Text, CStr(cboShift.SelectedIndex), CStr(XCheckBox.Checked), CStr(YCheckBox.Checked), CStr(ZCheckBox.Checked))
            End If
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmKeyOpt)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
