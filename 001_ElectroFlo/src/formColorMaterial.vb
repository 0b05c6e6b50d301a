''' <summary>
''' Lets the user color the model by material and recolor chosen materials. Each time the form
''' becomes visible, the list is rebuilt: first the model's materials, then each entry of Materials
''' whose name, ignoring case, is not yet listed. Selecting an item copies its color to the swatch,
''' clicking the swatch opens a color dialog, and Apply writes the swatch color to every selected
''' material and redraws. Errors go to User.PrintErr instead of propagating.
''' </summary>
Public Class formColorMaterial


  Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
    Try
      RemoveTab(TabFrmColorMaterial)
    Catch ex As Exception
      User.PrintErr(ex, False, "")
    End Try
  End Sub

  Private Sub AssemblyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaterialButton.Click
    Try
      SetColorType(formColor.ColorByEnum.Material, True)
      Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
    Catch ex As Exception
      User.PrintErr(ex, False, "")
    End Try
  End Sub

  Private Sub formColorMaterial_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
    Try
      If Visible Then
        ListBox1.Items.Clear()
        ' Model materials are added first, so on a name clash such as "Steel" and "steel", the
        ' model's entry is the one shown.
        For Each mat As MaterialE In EMod.Materials_Model
          ListBox1.Items.Add(mat)
        Next
        For Each mat As MaterialE In Materials
          Dim found As Boolean = False
          ' Items added from Materials are searched too, so repeated names within Materials also
          ' collapse to their first entry.
          For Each mat2 As MaterialE In ListBox1.Items
            If mat.Name.ToLower = mat2.Name.ToLower Then
              found = True
              Exit For
            End If
          Next
          If Not found Then ListBox1.Items.Add(mat)
        Next
      End If
      ' Runs on hide as well as show, keeping the panel 3 pixels below the list.
      BottomPanel.Top = ListBox1.Bottom + 3

    Catch ex As Exception
      User.PrintErr(ex, False, "")
    End Try
  End Sub

  Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
    Try
      ' When the selection is cleared, SelectedItem is Nothing and the swatch is left as it is.
      If ListBox1.SelectedItem IsNot Nothing Then
        color.BackColor = CType(ListBox1.SelectedItem, MaterialE).Color
      End If
    Catch ex As Exception
      User.PrintErr(ex, False, "")
    End Try
  End Sub

  Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
    Try
      ' With nothing selected, no color changes but the model is still redrawn.
      For i As Integer = 0 To ListBox1.SelectedItems.Count - 1
        CType(ListBox1.SelectedItems(i), MaterialE).SetColor(color.BackColor)
      Next
      Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
    Catch ex As Exception
      User.PrintErr(ex, False, "")
    End Try
  End Sub

  Private Sub color_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles color.Click
    Try
      If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
        color.BackColor = ColorDialog.Color
      End If
    Catch ex As Exception
      User.PrintErr(ex, False, "")
    End Try
  End Sub


End Class
