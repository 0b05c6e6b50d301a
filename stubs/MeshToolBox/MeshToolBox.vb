' Stand-in for MeshToolBox.exe, the super-element mesh tool, which is not in the repository and which no package
' registry serves. Utility.getsuperelements writes mesh_mat_file_<Model>.txt (writemeshmattofile: the cell counts,
' the face coordinates, then "<material id> ( i j k )" per cell, 0 = air) and "batchfile", then starts
' MeshToolBox.exe -b batchfile in that folder and waits. This stand-in reads the mesh file the batch's import_tes_mesh
' names and, for each combine_tes_elements <id> line in batch order, groups the cells of that material into boxes:
' from the first cell not yet grouped (x fastest, then y, then z) a box grows along x, then y, then z while every cell
' it takes has that material and is not grouped yet, each side at most tes_elem_size cells (the value in force at
' that line). break_super_elements is not done. It writes <mesh file>_SElt.txt beside the mesh file, one line per
' box as GlbMsh.ReadSElt_File (command readsupermesh) reads it:
'     Sele # <n> Mat <id> Cells <i1> <i2> <j1> <j2> <k1> <k2>     (0-based cell indices, inclusive)
Imports System.Globalization
Imports System.IO

Module MeshToolBox

    Function Main(ByVal args As String()) As Integer
        Try
            If Array.IndexOf(args, "-b") < 0 OrElse Array.IndexOf(args, "-b") = args.Length - 1 Then Throw New Exception("usage: MeshToolBox -b <batch file>")
            Dim batch As String() = File.ReadAllLines(LocalPath(args(Array.IndexOf(args, "-b") + 1)))
            Dim meshLine As String = batch.FirstOrDefault(Function(l) l.StartsWith("import_tes_mesh "))
            If meshLine Is Nothing Then Throw New Exception("the batch names no import_tes_mesh file")
            Dim meshFile As String = LocalPath(meshLine.Substring("import_tes_mesh ".Length).Trim().Trim(""""c))
            Dim mesh As String() = File.ReadAllLines(meshFile)
            Dim w As String() = Words(mesh(1))
            Dim ni As Integer = CInt(w(0)), nj As Integer = CInt(w(1)), nk As Integer = CInt(w(2))
            Dim mat(ni - 1, nj - 1, nk - 1) As Integer
            For Each line As String In mesh
                w = Words(line)     ' <id> ( i j k )
                If w.Length = 6 AndAlso w(1) = "(" Then mat(CInt(w(2)), CInt(w(3)), CInt(w(4))) = CInt(w(0))
            Next

            Dim used(ni - 1, nj - 1, nk - 1) As Boolean
            Dim size As Integer = Integer.MaxValue
            Dim output As New List(Of String) From {"MeshToolBox stand-in super elements of " & meshFile, "lines: Sele # <n> Mat <id> Cells <i1> <i2> <j1> <j2> <k1> <k2>"}
            For Each line As String In batch
                w = Words(line)
                If w.Length < 2 Then Continue For
                If w(0) = "tes_elem_size" Then size = Math.Max(1, CInt(Math.Floor(Double.Parse(w(1), CultureInfo.InvariantCulture))))
                If w(0) <> "combine_tes_elements" Then Continue For
                Dim id As Integer = CInt(w(1))
                Dim take As Func(Of Integer, Integer, Integer, Integer, Integer, Integer, Boolean) =
                    Function(i1, i2, j1, j2, k1, k2)
                        If i2 >= ni OrElse j2 >= nj OrElse k2 >= nk Then Return False
                        For k As Integer = k1 To k2
                            For j As Integer = j1 To j2
                                For i As Integer = i1 To i2
                                    If used(i, j, k) OrElse mat(i, j, k) <> id Then Return False
                                Next
                            Next
                        Next
                        Return True
                    End Function
                For k As Integer = 0 To nk - 1
                    For j As Integer = 0 To nj - 1
                        For i As Integer = 0 To ni - 1
                            If Not take(i, i, j, j, k, k) Then Continue For
                            Dim i2 As Integer = i, j2 As Integer = j, k2 As Integer = k
                            While i2 - i + 1 < size AndAlso take(i2 + 1, i2 + 1, j, j, k, k) : i2 += 1 : End While
                            While j2 - j + 1 < size AndAlso take(i, i2, j2 + 1, j2 + 1, k, k) : j2 += 1 : End While
                            While k2 - k + 1 < size AndAlso take(i, i2, j, j2, k2 + 1, k2 + 1) : k2 += 1 : End While
                            For kk As Integer = k To k2
                                For jj As Integer = j To j2
                                    For ii As Integer = i To i2
                                        used(ii, jj, kk) = True
                                    Next
                                Next
                            Next
                            output.Add(String.Format("Sele # {0} Mat {1} Cells {2} {3} {4} {5} {6} {7}", output.Count - 1, id, i, i2, j, j2, k, k2))
                        Next
                    Next
                Next
            Next
            Dim outFile As String = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(meshFile)), Path.GetFileNameWithoutExtension(meshFile) & "_SElt.txt")
            File.WriteAllLines(outFile, output)
            Console.WriteLine("MeshToolBox: " & (output.Count - 2) & " super elements written to " & outFile)
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("MeshToolBox: " & ex.Message)
            Return 1
        End Try
    End Function

    ''' <summary>The GUI builds its paths with "\"; elsewhere than Windows they become the local separator.</summary>
    Function LocalPath(ByVal p As String) As String
        Return p.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    Function Words(ByVal line As String) As String()
        Return line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
    End Function
End Module
