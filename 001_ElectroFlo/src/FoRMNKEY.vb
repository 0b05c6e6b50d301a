' Lets the user create, modify, delete and highlight user keys, each a coordinate on the x, y or z
' axis held in EMod.UserKeys. Each handler reads the axis radio buttons and CoordTextBox and calls
' a GlbKey.UserKey method. It then redraws the model with Draw_Model, draws highlight lines for
' the affected axis in the 2D views, and finishes with RefreshGraphics. NameListBox mirrors
' EMod.UserKeys and is rebuilt by LoadUserKeys after deletes, on entering modify mode, and when
' the form is shown with a stale list. Handler exceptions are reported through User.PrintErr
' instead of propagating.
Imports System.Drawing
Imports ElectroFlo.GlbDefinition.User
Imports ElectroFlo.GlbArraySort


Public Class FoRMNKEY

    ''' <summary>
    ''' Closing removes the form's tab through GlbFormDeclaration rather than closing the form
    ''' directly.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmNKey)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try

            Dim uKey As GlbKey.UserKey = Nothing
            Dim xyz As String
            ' Z is the fallback axis whenever neither the X nor the Y button is checked.
            If XRadioButton.Checked Then
                xyz = "x"
            ElseIf YRadioButton.Checked Then
                xyz = "y"
            Else : xyz = "z"
            End If
            ' Non-numeric text makes CDbl throw here, before any key is created or changed, and
            ' the Catch reports it.
            Dim Coord As Double = CDbl(CoordTextBox.Text)

            If CreateRadioButton.Checked Then
                uKey = New GlbKey.UserKey
                uKey.create_userkey(xyz, CStr(Coord), "", "")
            Else
                ' Modify works on exactly one key, so a multiple selection is rejected before
                ' anything is changed.
                If NameListBox.SelectedItems.Count > 1 Then Throw New Exception("Unable to modify multiple user keys simultaneously.")
                uKey = NameListBox.SelectedItem
                If uKey Is Nothing Then
                    MsgBox("Please select a user key to modify")
                    Exit Sub
                End If

                ' The key keeps its existing name; only its axis and coordinate are replaced.
                uKey.modify_userkey(uKey.Name, xyz, CStr(Coord))
            End If

            ' The model is redrawn first so that highlights from an earlier action disappear and
            ' the new lines are drawn on top of a fresh view.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)

            ' For an x key, a line at x = Coord spans from the first to the last Y key in the XY
            ' view and across the Z keys in the XZ view. For example, Coord 5 with Y keys from 0
            ' to 10 gives the segment (5,0)-(5,10). Each view is skipped when the other axis has
            ' fewer than two key points.
            If XRadioButton.Checked Then
                If EMod.MeshProperties.KeyPntsY.Count > 1 Then
                    Call GlbDrawE.DrawLineXY(Coord, EMod.FirstYkeyVal, Coord, EMod.LastYkeyVal, New Pen(EMod.HighlightColor), True)
                End If
                If EMod.MeshProperties.KeyPntsZ.Count > 1 Then
                    Call GlbDrawE.DrawLineXZ(Coord, EMod.FirstZkeyVal, Coord, EMod.LastZkeyVal, New Pen(EMod.HighlightColor), True)
                End If
            ElseIf YRadioButton.Checked Then

                ' For a y key the XY line runs horizontally across the X keys, while in the YZ
                ' view Coord is passed as the first coordinate.
                If EMod.MeshProperties.KeyPntsX.Count > 1 Then
                    Call GlbDrawE.DrawLineXY(EMod.FirstXkeyVal, Coord, EMod.LastXkeyVal, Coord, New Pen(EMod.HighlightColor), True)
                End If
                If EMod.MeshProperties.KeyPntsZ.Count > 1 Then
                    Call GlbDrawE.DrawLineYZ(Coord, EMod.FirstZkeyVal, Coord, EMod.LastZkeyVal, New Pen(EMod.HighlightColor), True)
                End If
            Else
                ' For a z key the coordinate is the second value in both the XZ and YZ views.
                If EMod.MeshProperties.KeyPntsX.Count > 1 Then
                    Call GlbDrawE.DrawLineXZ(EMod.FirstXkeyVal, Coord, EMod.LastXkeyVal, Coord, New Pen(EMod.HighlightColor), True)
                End If
                If EMod.MeshProperties.KeyPntsY.Count > 1 Then
                    Call GlbDrawE.DrawLineYZ(EMod.FirstYkeyVal, Coord, EMod.LastYkeyVal, Coord, New Pen(EMod.HighlightColor), True)
                End If
            End If

            ' A single refresh after all lines are drawn shows them together.
            GlbDrawE.RefreshGraphics()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            ' SelectedItem is the first selected key. It also serves as the object on which the
            ' delete methods are called, even for multiple deletes.
            Dim uKey As GlbKey.UserKey = NameListBox.SelectedItem
            If uKey Is Nothing Then Throw New Exception("Please select user key(s) first.")

            If NameListBox.SelectedItems.Count > 1 Then
                Dim delString As String = ""
                ' Names are joined with a space after each one, so selecting keys A and B passes
                ' "A B " to delete_userkeys.
                For Each u As GlbKey.UserKey In NameListBox.SelectedItems
                    delString += u.Name & " "
                Next u
                uKey.delete_userkeys(delString)
            Else
                uKey.delete_userkey(uKey.Name)
            End If

            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)
            ' The list is rebuilt because the deleted keys would otherwise remain as stale entries
            ' in NameListBox.
            Call LoadUserKeys()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DeleteAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAllButton.Click
        Try
            ' A new UserKey is created only to call delete_all_userkeys on it; nothing from its
            ' own state is used here.
            Dim uKey As New GlbKey.UserKey
            uKey.delete_all_userkeys()

            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)
            Call LoadUserKeys()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub FoRMNKEY_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Try
            ' Showing the form switches the main window to point selection, moves it from
            ' key-plane mode to XYZ, and hides the point panel.
            If Me.Visible Then
                MDI3D.PointRadioButton.Checked = True
                If MDI3D.KeyPlanesRadioButton.Checked Then MDI3D.XYZRadioButton.Checked = True

                MDI3D.PointPanel.Hide()

                ' The list is reloaded only when the counts differ or the first model key is
                ' missing from it. A change to a later key that leaves the count unchanged is not
                ' detected here.
                If EMod.UserKeys.Count <> NameListBox.Items.Count Then
                    Call LoadUserKeys()
                ElseIf EMod.UserKeys.Count > 0 Then
                    Dim u As GlbKey.UserKey = EMod.UserKeys.Item(0)
                    If Not NameListBox.Items.Contains(u) Then
                        Call LoadUserKeys()
                    End If
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DrawAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawAllButton.Click
        Try
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)

            ' A key's axis is found by testing whether KeyIndx is in the X, then the Y, then the Z
            ' key-point list. A key found in none of them draws nothing, and the coordinate is
            ' always read from KeyIndx.XK whatever the axis.
            For Each u As GlbKey.UserKey In EMod.UserKeys
                If EMod.MeshProperties.KeyPntsX.Contains(u.KeyIndx) Then
                    If EMod.MeshProperties.KeyPntsY.Count > 1 Then
                        Call GlbDrawE.DrawLineXY(u.KeyIndx.XK, EMod.FirstYkeyVal, u.KeyIndx.XK, EMod.LastYkeyVal, New Pen(EMod.HighlightColor), True)
                    End If
                    If EMod.MeshProperties.KeyPntsZ.Count > 1 Then
                        Call GlbDrawE.DrawLineXZ(u.KeyIndx.XK, EMod.FirstZkeyVal, u.KeyIndx.XK, EMod.LastZkeyVal, New Pen(EMod.HighlightColor), True)
                    End If
                ElseIf EMod.MeshProperties.KeyPntsY.Contains(u.KeyIndx) Then
                    If EMod.MeshProperties.KeyPntsX.Count > 1 Then
                        Call GlbDrawE.DrawLineXY(EMod.FirstXkeyVal, u.KeyIndx.XK, EMod.LastXkeyVal, u.KeyIndx.XK, New Pen(EMod.HighlightColor), True)
                    End If
                    If EMod.MeshProperties.KeyPntsZ.Count > 1 Then
                        Call GlbDrawE.DrawLineYZ(u.KeyIndx.XK, EMod.FirstZkeyVal, u.KeyIndx.XK, EMod.LastZkeyVal, New Pen(EMod.HighlightColor), True)
                    End If
                ElseIf EMod.MeshProperties.KeyPntsZ.Contains(u.KeyIndx) Then
                    If EMod.MeshProperties.KeyPntsX.Count > 1 Then
                        Call GlbDrawE.DrawLineXZ(EMod.FirstXkeyVal, u.KeyIndx.XK, EMod.LastXkeyVal, u.KeyIndx.XK, New Pen(EMod.HighlightColor), True)
                    End If
                    If EMod.MeshProperties.KeyPntsY.Count > 1 Then
                        Call GlbDrawE.DrawLineYZ(EMod.FirstYkeyVal, u.KeyIndx.XK, EMod.LastYkeyVal, u.KeyIndx.XK, New Pen(EMod.HighlightColor), True)
                    End If
                End If
            Next u

            GlbDrawE.RefreshGraphics()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
        Try
            ' Entering modify mode reloads the list so the panel shows the current keys.
            If ModifyRadioButton.Checked Then
                Call LoadUserKeys()
                pnlModify.Visible = True
            Else
                pnlModify.Visible = False
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list in EMod.UserKeys order. It has no Try block, so errors reach the calling
    ''' handler's Catch.
    ''' </summary>
    Public Sub LoadUserKeys()
        NameListBox.Items.Clear()
        For Each u As GlbKey.UserKey In EMod.UserKeys
            NameListBox.Items.Add(u)
        Next u
    End Sub

    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            ' With multiple selection, only the first selected key fills the editor.
            Dim ModUserKey As GlbKey.UserKey = NameListBox.SelectedItem
            If Not ModUserKey Is Nothing Then
                If EMod Is Nothing Then Exit Sub
                GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)

                ' The coordinate box and the axis button are set from the selected key, so
                ' pressing Apply without edits writes the same values back.
                CoordTextBox.Text = CStr(ModUserKey.KeyIndx.XK)
                If EMod.MeshProperties.KeyPntsX.Contains(ModUserKey.KeyIndx) Then
                    XRadioButton.Checked = True
                    If EMod.MeshProperties.KeyPntsY.Count > 1 Then
                        Call GlbDrawE.DrawLineXY(ModUserKey.KeyIndx.XK, EMod.FirstYkeyVal, ModUserKey.KeyIndx.XK, EMod.LastYkeyVal, New Pen(EMod.HighlightColor), True)
                    End If
                    If EMod.MeshProperties.KeyPntsZ.Count > 1 Then
                        Call GlbDrawE.DrawLineXZ(ModUserKey.KeyIndx.XK, EMod.FirstZkeyVal, ModUserKey.KeyIndx.XK, EMod.LastZkeyVal, New Pen(EMod.HighlightColor), True)
                    End If
                ElseIf EMod.MeshProperties.KeyPntsY.Contains(ModUserKey.KeyIndx) Then
                    YRadioButton.Checked = True
                    If EMod.MeshProperties.KeyPntsX.Count > 1 Then
                        Call GlbDrawE.DrawLineXY(EMod.FirstXkeyVal, ModUserKey.KeyIndx.XK, EMod.LastXkeyVal, ModUserKey.KeyIndx.XK, New Pen(EMod.HighlightColor), True)
                    End If
                    If EMod.MeshProperties.KeyPntsZ.Count > 1 Then
                        Call GlbDrawE.DrawLineYZ(ModUserKey.KeyIndx.XK, EMod.FirstZkeyVal, ModUserKey.KeyIndx.XK, EMod.LastZkeyVal, New Pen(EMod.HighlightColor), True)
                    End If
                ElseIf EMod.MeshProperties.KeyPntsZ.Contains(ModUserKey.KeyIndx) Then
                    ZRadioButton.Checked = True
                    If EMod.MeshProperties.KeyPntsX.Count > 1 Then
                        Call GlbDrawE.DrawLineXZ(EMod.FirstXkeyVal, ModUserKey.KeyIndx.XK, EMod.LastXkeyVal, ModUserKey.KeyIndx.XK, New Pen(EMod.HighlightColor), True)
                    End If
                    If EMod.MeshProperties.KeyPntsY.Count > 1 Then
                        Call GlbDrawE.DrawLineYZ(EMod.FirstYkeyVal, ModUserKey.KeyIndx.XK, EMod.LastYkeyVal, ModUserKey.KeyIndx.XK, New Pen(EMod.HighlightColor), True)
                    End If
                End If
                ' The refresh runs even when the key is in no key-point list, which leaves just
                ' the redrawn model.
                GlbDrawE.RefreshGraphics()
            Else
                ' Clearing the selection resets the coordinate box to zero.
                CoordTextBox.Text = "0"
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub


End Class
