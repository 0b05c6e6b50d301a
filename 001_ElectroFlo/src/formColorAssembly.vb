''' <summary>
''' Lists the current model's assemblies and lets the user recolour them. Each time the form becomes
''' visible, the list is refilled from the loaded model. Selecting an assembly copies its colour
''' into the swatch, and clicking the swatch opens a colour dialog to change it. Apply writes the
''' swatch colour to each selected assembly and redraws. The Assembly button switches the drawing to
''' colour by assembly and redraws all views. Every handler reports errors through User.PrintErr
''' instead of throwing.
''' </summary>
Public Class formColorAssembly
    Inherits ControlTemplate

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmColorAssembly)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub AssemblyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AssemblyButton.Click
        Try
            ' The colour mode is set before Draw_Model, so the redraw uses the assembly colours.
            GlbDrawE.SetColorType(formColor.ColorByEnum.Assembly, True)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub formColorAssembly_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible = True Then
                ' With no model loaded, the list keeps its old contents and the bottom panel is
                ' not moved.
                If GlbModelE.EMod Is Nothing Then Exit Sub
                User.RefreshListboxList(ListBox1, GlbModelE.EMod.Assemblies, 40)
                ' Keeps the buttons 3 pixels below the list whatever its height.
                BottomPanel.Top = ListBox1.Top + ListBox1.Height + 3
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Try
            If ListBox1.SelectedItems.Count > 0 Then
                ' With several assemblies selected, SelectedItem is the first of them, so the
                ' swatch shows that one's colour.
                Me.color.BackColor = CType(ListBox1.SelectedItem, GlbAssembly.Assembly).Color()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            ' All selected assemblies get the same swatch colour. With none selected, only the
            ' redraw runs.
            For i As Integer = 0 To ListBox1.SelectedItems.Count - 1
                CType(ListBox1.SelectedItems(i), GlbAssembly.Assembly).SetColor(Me.color.BackColor)
            Next
            ' One redraw of every view follows all the colour changes.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color.Click
        Try
            ' Cancel leaves the current colour unchanged.
            If Me.ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.color.BackColor = Me.ColorDialog.Color
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
