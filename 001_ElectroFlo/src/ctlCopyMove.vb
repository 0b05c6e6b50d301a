''' <summary>
''' Enables the copy panel only while the copy checkbox is checked, disabling it again when
''' unchecked.
''' </summary>
Public Class ctlCopyMove

    Private Sub CopyCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyCheckBox.CheckedChanged
        Try
            If CopyCheckBox.Checked = True Then
                CopyPanel.Enabled = True
            Else
                CopyPanel.Enabled = False
            End If
        Catch ex As Exception
            ' Exceptions are handed off here so none escapes the checkbox event handler.
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
