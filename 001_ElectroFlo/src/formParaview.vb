''' <summary>
''' ParaView export tab: writes the results as a VTK rectilinear grid (vtk_msh) and opens the file
''' in the viewer set in the preferences (prefs.ParaviewLocation).
''' </summary>
Public Class formParaview

    Private Sub formParaview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The extension is appended to the whole FilePathAndName, so a model path ending in
            ' "run1" gives "run1.vtk".
            FileTextBox.Text = EMod.FilePathAndName & ".vtk"
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Try
            ' The dialog starts at the current path; a cancelled dialog leaves the box unchanged.
            SaveFileDialog1.FileName = FileTextBox.Text
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then FileTextBox.Text = SaveFileDialog1.FileName
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ExportButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportButton.Click
        Try
            ' The export goes to whatever path is in the box, the same path the ParaView button
            ' later opens.
            EUtil.vtk_msh(FileTextBox.Text)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ParaviewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParaviewButton.Click
        Try
            ' The path is wrapped in quotes so that a path with spaces reaches the viewer as one
            ' argument.
            Process.Start(prefs.ParaviewLocation, """" & FileTextBox.Text & """")
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmParaview)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
