''' <summary>
''' Tab panel for recoloring the parts of an assembly in the model. Each time it becomes visible, it
''' fills the assembly combo box and lists the parts of currAsm. currAsm is the state shared by the
''' combo box and the part list, and it defaults to the current part's assembly. Picking a part
''' previews its color in the swatch, and clicking the swatch opens a color dialog. Apply writes the
''' swatch color to every selected part and redraws, while the Part button switches coloring to
''' by-part and redraws.
''' </summary>
Public Class formColorPart
    Inherits ElectroFloControlTemplateLibrary.ControlTemplate

    ''' <summary>
    ''' Kept across visibility changes, so reopening the tab keeps the last assembly picked rather
    ''' than resetting to the current part's.
    ''' </summary>
    Dim currAsm As GlbAssembly.Assembly

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmColorPart)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub PartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PartButton.Click
        Try
            GlbDrawE.SetColorType(formColor.ColorByEnum.Part, True)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub formColorPart_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible = True Then
                ' With no model loaded, neither list is refreshed, so they keep their earlier
                ' contents.
                If GlbModelE.EMod Is Nothing Then Exit Sub
                If currAsm Is Nothing Then
                    currAsm = GlbModelE.EMod.CurrentPart.AssemblyPtr
                End If

                ' Setting the combo's SelectedItem inside LoadAsmComboBox can raise
                ' cboAsm_SelectedIndexChanged, which also calls LoadParts.
                LoadAsmComboBox()
                LoadParts()
            End If

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Try
            If ListBox1.SelectedItems.Count > 0 Then
                ' With several parts selected, SelectedItem gives only the first, so the swatch
                ' previews that part's color.
                Me.color.BackColor = CType(Me.ListBox1.SelectedItem, GlbAssembly.PaRtE).Color()
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            ' With nothing selected the loop is skipped, but the model is still redrawn.
            For i As Integer = 0 To Me.ListBox1.SelectedItems.Count - 1
                CType(Me.ListBox1.SelectedItems(i), GlbAssembly.PaRtE).SetColor(Me.color.BackColor)
            Next

            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color.Click
        Try
            ' On Cancel the swatch keeps its color, and no part changes until Apply is clicked.
            If Me.ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.color.BackColor = Me.ColorDialog.Color
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub cboAsm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAsm.SelectedIndexChanged
        Try
            ' A cleared selection keeps the previous currAsm, and its parts are reloaded anyway.
            If Me.cboAsm.SelectedItem IsNot Nothing Then
                currAsm = CType(Me.cboAsm.SelectedItem, GlbAssembly.Assembly)
            End If
            LoadParts()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Public Sub LoadAsmComboBox()
        Me.cboAsm.Items.Clear()

        For Each asm As GlbAssembly.Assembly In GlbModelE.EMod.Assemblies
            Me.cboAsm.Items.Add(asm)
        Next

        ' Also covers calls made from outside VisibleChanged before any assembly was chosen.
        If currAsm Is Nothing Then
            currAsm = GlbModelE.EMod.CurrentPart.AssemblyPtr
        End If

        Me.cboAsm.SelectedItem = currAsm
    End Sub

    Public Sub LoadParts()
        '  Load the listbox of parts in the current assembly.
        GlbDefinition.User.RefreshListboxList(ListBox1, currAsm.PaRts, 40)
        ' The refresh can change the list's height, so the bottom panel is moved to sit 3 pixels
        ' below it.
        BottomPanel.Top = ListBox1.Top + ListBox1.Height + 3
    End Sub
End Class
