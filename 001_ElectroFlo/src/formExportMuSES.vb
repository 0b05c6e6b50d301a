''' <summary>
''' MuSES export tab: checks the mesh and writes the multi-system mesh and interface files through
''' the muses word.
''' </summary>
Public Class formExportMuSES

    Private Sub ExportButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportButton.Click
        Try
            ' An aspect ratio of 0 skips the aspect ratio check.
            EUtil.muses(CDbl(AspectTextBox.Text), CDbl(XmaxTextBox.Text), CDbl(YmaxTextBox.Text), CDbl(ZmaxTextBox.Text))
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmExportMuSES)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
