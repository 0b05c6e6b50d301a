''' <summary>
''' Tab panel with the model checks and clean-up words of EUtil: delete zero-thickness blocks,
''' delete unused BCs, clean up the model, and show the model summary.
''' </summary>
Public Class FoRMGeomCheck

    Private Sub ZeroBlocksButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZeroBlocksButton.Click
        Try
            ' The redraw runs only after the deletion returns. An exception skips it and goes
            ' straight to the error print.
            EUtil.delete0thickblks()
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub UnusedBCsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnusedBCsButton.Click
        Try
            EUtil.deleteunusedbcs()
            ' Deleting BCs triggers a BC_Change redraw rather than a geometry redraw. Every 2D
            ' window is refreshed.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub CleanUpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CleanUpButton.Click
        Try
            ' Clean-up is followed by a Geometry_Change redraw, the same as deleting
            ' zero-thickness blocks.
            EUtil.cleanup()
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub SummaryButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SummaryButton.Click
        Try
            ' No redraw follows the summary, unlike the other three buttons.
            EUtil.modelsummary()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            ' Closing removes this panel's tab. Errors are printed with the single-argument
            ' PrintErr.
            RemoveTab(TabFrmGeomCheck)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
