''' <summary>
''' Tab panel that edits the mesh of one key interval (between key Index and Index + 1 in one
''' direction) through key.modify_key_mesh. A click in a 2D view picks the interval under it.
''' </summary>
Public Class formMshEdit

    Private Function KeyList() As List(Of GlbKey.Key)
        Select Case cboDir.SelectedIndex
            Case 0 : Return EMod.MeshProperties.KeyPntsX
            Case 1 : Return EMod.MeshProperties.KeyPntsY
            Case Else : Return EMod.MeshProperties.KeyPntsZ
        End Select
    End Function

    ''' <summary>
    ''' Called by the 2D views (coords "XY", "XZ" or "YZ"). A view that does not show the chosen
    ''' direction is ignored.
    ''' </summary>
    Public Sub clickPoint(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        Try
            Dim v As Double
            Select Case cboDir.SelectedIndex
                Case 0 : If coords = "YZ" Then Exit Sub Else v = x
                Case 1 : If coords = "XZ" Then Exit Sub Else v = y
                Case Else : If coords = "XY" Then Exit Sub Else v = z
            End Select
            Dim lst As List(Of GlbKey.Key) = KeyList()
            For i As Integer = 0 To lst.Count - 2
                If v >= lst(i).XK AndAlso v <= lst(i + 1).XK Then
                    IndexTextBox.Text = CStr(i)
                    LoadKey()
                    Exit For
                End If
            Next
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the interval's current settings and marks its two key planes.
    ''' </summary>
    Private Sub LoadKey()
        Dim lst As List(Of GlbKey.Key) = KeyList()
        Dim k1 As GlbKey.Key = lst(CInt(IndexTextBox.Text))
        Dim k2 As GlbKey.Key = lst(CInt(IndexTextBox.Text) + 1)
        cboMethod.SelectedIndex = Math.Max(k1.MshTp - 1, 0)
        ThickLTextBox.Text = CStr(k1.Dxr)
        ThickRTextBox.Text = CStr(k2.Dxl)
        GradeLTextBox.Text = CStr(k1.Grdr)
        GradeRTextBox.Text = CStr(k2.Grdl)
        DxMaxTextBox.Text = CStr(k1.Dxmx)
        RatioTextBox.Text = CStr(k1.Rfl)
        CellsTextBox.Text = CStr(k1.Ncv)
        GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
        GlbDrawE.Draw_KeyPlanes(k1, k2, cboDir.Text)
        GlbDrawE.RefreshGraphics()
    End Sub

    Private Sub IndexTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles IndexTextBox.Leave
        Try
            If IsNumeric(IndexTextBox.Text) Then LoadKey()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            Dim ky As New GlbKey.Key
            ky.modify_key_mesh(cboDir.Text.ToLower, IndexTextBox.Text, CStr(cboMethod.SelectedIndex + 1), ThickLTextBox.Text, ThickRTextBox.Text, _
                               GradeLTextBox.Text, GradeRTextBox.Text, DxMaxTextBox.Text, RatioTextBox.Text, CellsTextBox.Text)
            ' modify_key_mesh rebuilds the mesh but does not redraw it.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub formMshEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cboDir.SelectedIndex = 0
        cboMethod.SelectedIndex = 0
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmMshEdit)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
