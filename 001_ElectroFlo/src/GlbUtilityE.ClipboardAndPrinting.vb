Imports System.Math
Imports System.IO
Imports System.Windows
Imports XPTable
Imports XPTable.Models
Imports XPTable.Renderers
Imports XPTable.Editors
Partial Module GlbUtilityE 
    Partial Public Class Utility
        Public Sub pastefromclipboardtodatagridview(ByVal dgv As DataGridView)
            Dim RowSplitter As Char() = {Microsoft.VisualBasic.ControlChars.Cr, Microsoft.VisualBasic.ControlChars.Lf}
            Dim ColSplitter As Char() = {Microsoft.VisualBasic.ControlChars.Tab}

            'get the text from clipboard
            Dim s As String = CStr(Clipboard.GetDataObject().GetData(DataFormats.Text))

            'split it into lines
            If s Is Nothing Then
                ' s is Nothing when the clipboard holds no text format.
                Throw New Exception("Clipboard is empty. Please copy something first.")
            End If

            ' Splitting on CR and LF separately makes each CRLF leave an empty entry, and
            ' RemoveEmptyEntries drops those. Blank lines in the copied text are dropped too, so
            ' they never take up a grid row.
            Dim r As String() = s.Split(RowSplitter, StringSplitOptions.RemoveEmptyEntries)

            'where do we want to paste to = selectedCells(0)
            Dim iRow As Integer = 0
            Dim iCol As Integer = 0
            ' With no selection, pasting starts at row 0, column 0.
            If dgv.SelectedCells.Count > 0 Then
                iRow = dgv.SelectedCells.Item(0).RowIndex
                iCol = dgv.SelectedCells.Item(0).ColumnIndex
            End If

            ' With 5 rows (the new-row placeholder not counted), iRow = 3 and 4 pasted lines, 2 rows are added.
            Dim nRows As Integer = dgv.Rows.Count - If(dgv.AllowUserToAddRows, 1, 0)
            If nRows < (iRow + r.Length) Then
                dgv.Rows.Add(iRow + r.Length - nRows) ' add more rows
            End If
            'loop all cells  (use the CELLS as a guide, then jump in the array by +1)
            For i As Integer = 0 To r.Length - 1
                Dim c As String() = r(i).Split(ColSplitter)

                Dim j As Integer = 0
                Dim k As Integer = 0
                ' j walks grid columns and k walks pasted values. A hidden column advances only j,
                ' so its value goes to the next visible column. With iCol = 1 and column 2 hidden,
                ' three values land in columns 1, 3 and 4. Values past the last column are
                ' dropped.
                Do While k < c.Length AndAlso (j + iCol) < dgv.Columns.Count
                    '已找到下一視覺可用的欄並且不超出邊界，則粘貼試圖。
                    If dgv.ColumnCount - 1 >= iCol + j AndAlso dgv.Columns.Item(iCol + j).Visible Then
                        dgv.Rows.Item(iRow + i).Cells().Item(iCol + j).Value = c(k)
                        k = k + 1 '移至要複製的文本的下一列
                    End If 'only add if Visible
                    j = j + 1
                Loop

            Next
        End Sub
        Public Sub printxy(fileName As String)
            Dim original As String
            original = EMod.FilePathAndName & "_xy_"


            Dim count As Integer = 1
            ' Takes the lowest unused number, not the highest plus one. If _xy_1.jpg and _xy_3.jpg
            ' exist, this saves _xy_2.jpg.
            While File.Exists(original & count & ".jpg") 'do a loop until it finds the name with a number that has no file.
                count = count + 1
            End While

            frmDraw3d_xy.PicBox.BackgroundImage.Save(original & count & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)


        End Sub

        Public Sub printxz()
            Dim original As String
            original = EMod.FilePathAndName & "_xz_"

            Dim count As Integer = 1
            While File.Exists(original & count & ".jpg") 'do a loop until it finds the name with a number that has no file.
                count = count + 1
            End While

            frmDraw3D_xz.PicBox.BackgroundImage.Save(original & count & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)

        End Sub
        Public Sub printyz()
            Dim original As String
            original = EMod.FilePathAndName & "_yz_"

            Dim count As Integer = 1
            While File.Exists(original & count & ".jpg") 'do a loop until it finds the name with a number that has no file.
                count = count + 1
            End While

            frmDraw3D_yz.PicBox.BackgroundImage.Save(original & count & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)

        End Sub

        Public Sub print3d()
            Dim bmp As Bitmap
            Dim original As String
            original = EMod.FilePathAndName & "_3d_"

            Dim count As Integer = 1
            While File.Exists(original & count & ".jpg") 'do a loop until it finds the name with a number that has no file.
                count = count + 1
            End While

            bmp = New Bitmap(frmDraw3D.Width, frmDraw3D.Height)
            Dim bounds As New Rectangle(0, 0, frmDraw3D.Width, frmDraw3D.Height)
            frmDraw3D.OGLControl.DrawToBitmap(bmp, bounds)
            Try
                bmp.Save(original & count & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
            Finally
                bmp.Dispose()
            End Try

        End Sub
    End Class

End Module
