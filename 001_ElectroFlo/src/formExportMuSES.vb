''' <summary>
''' MuSES export tab: checks the mesh and builds the multi-system mesh through the muses word, then
''' writes the mesh and interface files under the name asked for.
''' </summary>
Public Class formExportMuSES

    Private Sub ExportButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportButton.Click
        Try
            MDI3D.SaveFileDialog1.Title = "Export MuSES"
            MDI3D.SaveFileDialog1.Filter = "Patran Neutral Files (*.neu)|*.neu"
            MDI3D.SaveFileDialog1.FileName = EMod.Name
            If MDI3D.SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim fileName As String = MDI3D.SaveFileDialog1.FileName
            ' An aspect ratio of 0 skips the aspect ratio check.
            EUtil.muses(CDbl(AspectTextBox.Text), CDbl(XmaxTextBox.Text), CDbl(YmaxTextBox.Text), CDbl(ZmaxTextBox.Text))
            ' The mesh file is written as named and the interface file beside it.
            GlbMultiSys.Export_MuSES_File(fileName)
            GlbMultiSys.Create_MuSES_Interface_File(User.getFilePathAndNameFromFileName(fileName) & "_Interface.dat")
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
