''' <summary>
''' Closes the filter form with an OK result when its filter button is clicked, and reports any
''' exception.
''' </summary>
Public Class frmListViewFilter

    Private Sub FilterButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterButton.Click
        Try
            ' A caller that opened the form with ShowDialog gets OK back once the form closes.
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

End Class
