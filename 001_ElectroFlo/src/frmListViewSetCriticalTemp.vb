''' <summary>
''' Dialog for turning critical and warning temperature limits on or off, where each checkbox
''' enables its own text box and Apply closes the form with an OK result.
''' </summary>
Public Class frmListViewSetCriticalTemp

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            ' Setting DialogResult before Close lets a ShowDialog caller see OK, since a modal
            ' dialog closed without it returns Cancel.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub chkCritical_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCritical.CheckedChanged
        Try
            ' The critical text box accepts input only while its checkbox is checked, and
            ' disabling it leaves any typed text in place.
            txtCritTemp.Enabled = chkCritical.Checked
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub chkWarning_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWarning.CheckedChanged
        Try
            ' The warning text box follows its own checkbox the same way, separately from the
            ' critical one.
            txtWarnTemp.Enabled = chkWarning.Checked
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
