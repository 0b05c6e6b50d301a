''' <summary>
''' Dialog of the list view for editing the selected solids together. Each ticked option is read
''' back by FormListView, which applies it with the solid.modify_solids_* words. The fields start
''' with the values of the first selected solid.
''' </summary>
Public Class frmListViewSolEdit

    Public Sub New(ByVal solidStr As String)

        ' This call is required by the designer.
        InitializeComponent()

        Try
            User.UpdateMaterialBox(cboMat)
            User.UpdateCoordFrameBox(cboCoord)
            For Each asm As GlbAssembly.Assembly In EMod.Assemblies
                cboAsm.Items.Add(asm)
            Next
            If solidStr <> "" AndAlso EMod.Solid_Exists(solidStr) Then
                Dim sol As GlbGeom.Solid = EMod.Solid_GetByName(solidStr)
                NameTextBox.Text = sol.Name
                cboMat.SelectedItem = sol.mat
                cboCoord.Text = sol.Coord
                cboAsm.SelectedItem = sol.PartPtr.AssemblyPtr
                cboPart.SelectedItem = sol.PartPtr
                Colorpicbox.BackColor = sol.Color
                XoriTextBox.Text = CStr(sol.X1)
                YoriTextBox.Text = CStr(sol.Y1)
                ZoriTextBox.Text = CStr(sol.Z1)
                WidthXTextBox.Text = CStr(sol.Xmax - sol.Xmin)
                HeightYTextBox.Text = CStr(sol.Ymax - sol.Ymin)
                DepthZTextBox.Text = CStr(sol.Zmax - sol.Zmin)
                IncludeCheckBox.Checked = sol.Include
                HiddenCheckBox.Checked = sol.Hidden
                OverwriteCheckBox.Checked = sol.Overwrite
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub cboAsm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAsm.SelectedIndexChanged
        Try
            ' The part list follows the chosen assembly.
            cboPart.Items.Clear()
            For Each prt As GlbAssembly.PaRtE In CType(cboAsm.SelectedItem, GlbAssembly.Assembly).PaRts
                cboPart.Items.Add(prt)
            Next
            If cboPart.Items.Count > 0 Then cboPart.SelectedIndex = 0
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Colorpicbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Colorpicbox.Click
        Try
            ColorDialog1.Color = Colorpicbox.BackColor
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Colorpicbox.BackColor = ColorDialog1.Color
                SolidColorCheckBox.Checked = True
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
