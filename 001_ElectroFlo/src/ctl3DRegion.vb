' Lets the user pick one of six region bound boxes and zero them all. Each click handler writes
' the matching RegionTBEnum value into the shared User.TextBoxSelected field. Reset sets all six
' boxes to "0" and then hands the selection back to User. Every handler routes its exceptions to
' User.PrintErr, so a fault never leaves the event.
Imports ElectroFlo.GlbDefinition

Public Class ctl3DRegion

    Private Sub X1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X1TextBox.Click
        Try
            ' Suffix 1 maps to a Min member and suffix 2 to a Max member. X, Y and Z map to Top,
            ' Mid and Bot, so X1 selects TopMin.
            User.TextBoxSelected = User_Functions.RegionTBEnum.TopMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Y1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y1TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Z1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z1TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub X2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X2TextBox.Click
        Try
            ' This is X1's partner, so it selects the Max side of the Top bound.
            User.TextBoxSelected = User_Functions.RegionTBEnum.TopMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Y2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y2TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Z2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z2TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        Try
            ' Reset faults are reported the same way as click faults.
            ResetRegion()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ResetRegion()
        X1TextBox.Text = "0"
        X2TextBox.Text = "0"
        Y1TextBox.Text = "0"
        Y2TextBox.Text = "0"
        Z1TextBox.Text = "0"
        Z2TextBox.Text = "0"

        ' The selection is handed to User only after all six texts are zeroed, since User holds
        ' the field the click handlers set.
        User.resetTextBoxSelection()
    End Sub
End Class
