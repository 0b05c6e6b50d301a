''' <summary>
''' Tab that steps through the key plane pairs found by key.locate_keys (formKeyOpt). The loaded
''' pair (GlbKey.key1/key2) is marked in the views; Merge joins it with key.merge_keys and Skip
''' leaves it. The tab closes itself when no pair is left (LoadNextKeyPlnPair).
''' </summary>
Public Class formKeyMerge

    Private Function KeyList() As List(Of GlbKey.Key)
        Select Case KeyMergeDir
            Case "x" : Return EMod.MeshProperties.KeyPntsX
            Case "y" : Return EMod.MeshProperties.KeyPntsY
            Case Else : Return EMod.MeshProperties.KeyPntsZ
        End Select
    End Function

    Public Sub ShowPair()
        DirLabel.Text = KeyMergeDir.ToUpper
        Key1TextBox.Text = CStr(key1.XK)
        Key2TextBox.Text = CStr(key2.XK)
        GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
        GlbDrawE.Draw_KeyPlanes(key1, key2, KeyMergeDir)
        GlbDrawE.RefreshGraphics()
    End Sub

    ''' <summary>
    ''' Loads the next pair. A pair holding a key that an earlier merge removed is passed over.
    ''' </summary>
    Private Sub NextPair()
        Do
            LoadNextKeyPlnPair()
            ' LoadNextKeyPlnPair removes the tab when the queues are empty.
            If TabFrmKeyMerge.Parent Is Nothing Then Exit Sub
        Loop While KeyList().IndexOf(key1) < 0 OrElse KeyList().IndexOf(key2) < 0
        ShowPair()
    End Sub

    Private Sub MergeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeButton.Click
        Try
            Dim ky As New GlbKey.Key
            ky.merge_keys(KeyMergeDir, CStr(KeyList().IndexOf(key1)), CStr(KeyList().IndexOf(key2)), CStr(cboShift.SelectedIndex))
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
            NextPair()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub SkipButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SkipButton.Click
        Try
            NextPair()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmKeyMerge)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
