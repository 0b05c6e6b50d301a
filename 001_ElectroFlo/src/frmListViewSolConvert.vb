''' <summary>
''' Keeps option panels in step with their controls: the length radio button switches between the
''' length and percent panels, and the advanced check box toggles the advanced group.
''' </summary>
Public Class frmListViewSolConvert
    Private Sub LengthRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LengthRadioButton.CheckedChanged
        Try
            ' The two panels always take opposite states, so only one of the length or percent
            ' inputs is editable.
            LengthPanel.Enabled = LengthRadioButton.Checked
            PercentPanel.Enabled = Not (LengthRadioButton.Checked)
        Catch ex As Exception
            ' Exceptions go to PrintErr instead of leaving the event handler.
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub AdvancedOptionsCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdvancedOptionsCheckBox.CheckedChanged
        Try
            AdvancedGroupBox.Enabled = AdvancedOptionsCheckBox.Checked
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
