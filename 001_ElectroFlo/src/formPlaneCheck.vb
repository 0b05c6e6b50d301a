''' <summary>
''' "Plane Check" tab, opened after readsupermesh. It draws in the 3D view only the super elements
''' that cross one mesh plane (cell index in X, Y or Z), or all of them again (DrawSElts).
''' </summary>
Public Class formPlaneCheck

    Private Sub CheckButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckButton.Click
        Try
            Dim idx As Integer = CInt(PlaneTextBox.Text)
            ' Same drawing calls as DrawSElts, keeping only the elements whose cell range holds idx.
            With GlbFormDeclaration.frmDraw3D.OGLControl
                .DeleteObjects()
                .SelectionMode("SOLID")
                For Each lstSE In dicMatSuperElts.Values
                    For Each se In lstSE
                        Dim lo As Integer = se.Xelt1, hi As Integer = se.Xelt2
                        If cboDir.SelectedIndex = 1 Then lo = se.Yelt1 : hi = se.Yelt2
                        If cboDir.SelectedIndex = 2 Then lo = se.Zelt1 : hi = se.Zelt2
                        If lo <= idx AndAlso idx <= hi Then
                            .makebox(se.X1, se.Y1, se.Z1, se.X2, se.Y2, se.Z2, se.Color.R, se.Color.G, se.Color.B, True, False, True, se.ToString)
                        End If
                    Next
                Next
                .DrawAll()
                .View.ZoomAllView()
                If MDI3D.SurfaceRadioButton.Checked Then .SelectionMode("FACE")
            End With
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub AllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllButton.Click
        Try
            DrawSElts()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub formPlaneCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cboDir.SelectedIndex = 0
        PlaneTextBox.Text = "0"
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmPlaneCheck)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
