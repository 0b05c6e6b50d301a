''' <summary>
''' Wizard materials step: user materials are defined in the Materials tab.
''' </summary>
Public Class wizMat

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub MatButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MatButton.Click
        Try
            AddTab(TabFrmUmat, frmUmat, "Materials", FormEnum.Umat)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
