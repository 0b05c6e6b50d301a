''' <summary>
''' Dialog whose Apply button closes the form with an OK result for the caller; any exception goes
''' to User.PrintErr instead of propagating.
''' </summary>
Public Class frmListView2Dto3D

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
