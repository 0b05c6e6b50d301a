''' <summary>
''' Wizard velocity step. A velocity needs a plane and a direction, so it is made in the Velocity
''' tab.
''' </summary>
Public Class wizVel

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub VelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VelButton.Click
        Try
            AddTab(TabFrmVel, frmVel, "Velocity", FormEnum.Vel)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
