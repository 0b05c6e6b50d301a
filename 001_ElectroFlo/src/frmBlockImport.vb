' A form for importing one solid: the user picks a block file and an STL file through dialogs,
' names the solid and chooses a material. On load, the material list is filled and a default solid
' name is proposed. Import passes the text fields to the CAD reader, then redraws the 2D and 3D
' views and confirms. Each handler reports exceptions through User.PrintErr instead of letting
' them escape.
Option Explicit On
Option Strict On

Public Class frmBlockImport

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try

            ' Fields are read as typed, with no empty check here, so bad input surfaces as an
            ' exception reported in the Catch.
            Dim BlkFileName As String = Me.txtBlockFileName.Text
            Dim SolidName As String = Me.txtSolidName.Text
            Dim MatName As String = Me.cboMat.Text
            Dim STLFileName As String = Me.txtSTLFileName.Text
            Dim precision As Integer = 1

            GlbCAD.CAD.ReadFromBlockFileSingleSolid(BlkFileName, SolidName, MatName, STLFileName, precision, False)

            ' Redrawing and the message run only if the reader returns without throwing.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Refresh, True, GlbDrawE.Draw2DWindow.All, False)
            GlbFormDeclaration.frmDraw3D.Draw()
            MsgBox("Block File Imported")
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub frmBlockImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            User.UpdateMaterialBox(Me.cboMat)
            'SolidName
            Me.txtSolidName.Text = "Solid_" & CStr(User.getNextNameIndexDict("Solid_", EMod.Solids_Dict))
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try

    End Sub

    Private Sub btnBlkFileDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBlkFileDialog.Click
        Try
            ' A chosen path only fills the text box and is read when Import is clicked.
            Me.OpenFileDialogBlock.InitialDirectory = EMod.FilePath
            If Me.OpenFileDialogBlock.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                'block file to import
                Me.txtBlockFileName.Text = Me.OpenFileDialogBlock.FileName
            End If
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub btnSTLFileDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSTLFileDialog.Click
        Try
            Me.OpenFileDialogSTL.InitialDirectory = EMod.FilePath
            If Me.OpenFileDialogSTL.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                'stl file to import
                Me.txtSTLFileName.Text = Me.OpenFileDialogSTL.FileName
            End If
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub
End Class
