''' <summary>
''' Tab for merging two key planes picked in the 2D views. Each click marks the key plane of the
''' chosen direction nearest to it, first as key 1, then as key 2; Merge joins them with
''' key.merge_keys.
''' </summary>
Public Class formObjKey

    Private Function KeyList() As List(Of GlbKey.Key)
        Select Case cboDir.SelectedIndex
            Case 0 : Return EMod.MeshProperties.KeyPntsX
            Case 1 : Return EMod.MeshProperties.KeyPntsY
            Case Else : Return EMod.MeshProperties.KeyPntsZ
        End Select
    End Function

    ''' <summary>
    ''' Called by the 2D views (view "XY", "XZ" or "YZ"). A view that does not show the chosen
    ''' direction is ignored.
    ''' </summary>
    Public Sub SelectFirstKeyPlane(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal view As String)
        Try
            Dim v As Double
            Select Case cboDir.SelectedIndex
                Case 0 : If view = "YZ" Then Exit Sub Else v = x
                Case 1 : If view = "XZ" Then Exit Sub Else v = y
                Case Else : If view = "XY" Then Exit Sub Else v = z
            End Select
            Dim lst As List(Of GlbKey.Key) = KeyList()
            Dim best As Integer = 0
            For i As Integer = 1 To lst.Count - 1
                If Math.Abs(lst(i).XK - v) < Math.Abs(lst(best).XK - v) Then best = i
            Next
            If FirstRadioButton.Checked Then
                ' A new first pick clears the marks of the previous pair.
                GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
                Key1TextBox.Text = CStr(best)
                SecondRadioButton.Checked = True
            Else
                Key2TextBox.Text = CStr(best)
                FirstRadioButton.Checked = True
            End If
            GlbDrawE.Draw_KeyPlanes(lst(best), lst(best), cboDir.Text)
            GlbDrawE.RefreshGraphics()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub MergeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeButton.Click
        Try
            Dim ky As New GlbKey.Key
            ky.merge_keys(cboDir.Text.ToLower, Key1TextBox.Text, Key2TextBox.Text, CStr(cboShift.SelectedIndex))
            Key1TextBox.Text = ""
            Key2TextBox.Text = ""
            FirstRadioButton.Checked = True
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub formObjKey_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cboDir.SelectedIndex = 0
        cboShift.SelectedIndex = 1
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmObjKey)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
