''' <summary>
''' Clicking X1, Y1 or Z1 stores TopMin, MidMin or BotMin in the shared User.TextBoxSelected, and
''' each click handler routes exceptions to User.PrintErr. Reset clears that selection and empties
''' all three boxes.
''' </summary>
Public Class ctlPoint

    Private Sub X1TextBox_Click(sender As Object, e As EventArgs) Handles X1TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.TopMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Y1TextBox_Click(sender As Object, e As EventArgs) Handles Y1TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Z1TextBox_Click(sender As Object, e As EventArgs) Handles Z1TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ResetButton_Click(sender As Object, e As EventArgs) Handles ResetButton.Click
        ResetRegion()
    End Sub

    ''' <summary>
    ''' Unlike the click handlers, this has no Try block, so any exception from
    ''' resetTextBoxSelection reaches the Reset button handler.
    ''' </summary>
    Private Sub ResetRegion()
        User.resetTextBoxSelection()
        X1TextBox.Text = ""
        Y1TextBox.Text = ""
        Z1TextBox.Text = ""
    End Sub
End Class
