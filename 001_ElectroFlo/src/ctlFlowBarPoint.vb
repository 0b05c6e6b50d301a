''' <summary>
''' Handles a panel for choosing a flow bar point, either an existing one picked from a list or a
''' new one typed as X, Y and Z. The radio buttons swap which input panel shows. Picking an existing
''' point highlights it in every 2D window, and every handler reports exceptions through
''' User.PrintErr instead of letting them escape.
''' </summary>
Public Class ctlFlowBarPoint
    Private Sub rdbExisting_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbExisting.CheckedChanged
        Try

            ' When neither radio button is checked, both panels keep their current visibility.
            If rdbExisting.Checked Then
                pnlNew.Visible = False
                pnlExisting.Visible = True
            ElseIf rdbNew.Checked Then
                pnlExisting.Visible = False
                pnlNew.Visible = True
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Try
            ' Only the coordinate boxes are cleared; the existing-point selection is left as it
            ' is.
            txtX.Text = ""
            txtY.Text = ""
            txtZ.Text = ""

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub cboExisting_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExisting.SelectedIndexChanged
        Try

            ' Clearing runs first, even for an empty selection, so at most the newly chosen point
            ' stays highlighted.
            Call GlbDrawE.ClearHighlights(GlbDrawE.Draw2DWindow.All)

            Dim SelectedPoint As BCFlowBarE.EFlowBarE.FBPoint

            SelectedPoint = cboExisting.SelectedItem

            Dim X As Double
            Dim Y As Double
            Dim Z As Double

            If SelectedPoint Is Nothing = False Then
                ' Coordinates are converted into the system named by the text of
                ' frmFlowBars.Coord_CB at the moment of selection.
                SelectedPoint.GetXYZGlb(X, Y, Z, frmFlowBars.Coord_CB.Text)
                Call GlbDrawE.Draw_PtBC(X, Y, Z, New SolidBrush(EMod.HighlightColor), True)
                Call GlbDrawE.RefreshGraphics()
            End If

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub chkInletOutlet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInletOutlet.CheckedChanged
        Try

            ' The name panel is visible only while the inlet/outlet box is checked.
            pnlName.Visible = chkInletOutlet.Checked

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
