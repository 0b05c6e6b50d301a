''' <summary>
''' Dialog form whose Apply button closes it with an OK result, which a ShowDialog caller can check
''' to confirm acceptance.
''' </summary>
Public Class frmListView3Dto2D

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' Failures are passed to the shared error printer rather than rethrown.
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

End Class
