' Stand-in for STL2BLK.exe, the converter from STL facets to Cartesian blocks, which is not in the repository and
' which no package registry serves. GlbCAD.clsCAD starts it as  STL2BLK.exe -b "<STL2BLK.bat>"  and waits, then reads
' the block file. From the batch it takes import_facet_data "<stl>", export_c_blocks "<blk>", def_system_scale_factor,
' skin_to_solid and def_parallel_run. It reads the ASCII STL (coordinates in millimetres, as Results3D takes them) and
' lays a grid over its bounding box: cells skin_to_solid long (with "percent", that fraction of the longest extent;
' without it, a fiftieth), 1 to 50 a side. A cell is kept when its centre lies inside the surface, i.e. a ray from it
' along +x crosses an odd number of triangles; the kept cells of each x row are joined into one box. Where no centre
' is inside, the bounding box is the one box. The .blk holds 3 header lines, then "x1 x2 y1 y2 z1 z2" per box in
' millimetres times the scale factor (CADImport divides by 1000 * UnitChange * ScaleFactor). With def_parallel_run
' (one solid at a time) each "solid" of the STL gets its own <blk>_<n>.blk and the .blk lists their paths, one a
' line, as CADImport then reads it. Bulk input (import_rock_bulk), binary STL and the adaptation settings are not
' handled: such a run writes no .blk and says why on the console, and the GUI reports the conversion as stopped.
Imports System.Globalization
Imports System.IO

Module Stl2Blk
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    Function Main(ByVal args As String()) As Integer
        Try
            If Array.IndexOf(args, "-b") < 0 OrElse Array.IndexOf(args, "-b") = args.Length - 1 Then Throw New Exception("usage: STL2BLK -b <batch file>")
            Dim bat As String = LocalPath(args(Array.IndexOf(args, "-b") + 1))
            Dim stl As String = "", blk As String = "", scale As Double = 1, skin As Double = 0, percent As Boolean = False, multi As Boolean = False
            For Each line As String In File.ReadAllLines(bat)
                Dim w As String() = Words(line)
                If w.Length = 0 Then Continue For
                Select Case w(0)
                    Case "import_facet_data" : stl = LocalPath(Quoted(line))
                    Case "import_rock_bulk" : Throw New Exception("bulk files (import_rock_bulk) cannot be read by this stand-in")
                    Case "export_c_blocks" : blk = LocalPath(Quoted(line))
                    Case "def_system_scale_factor" : scale = Num(w(1))
                    Case "skin_to_solid" : skin = Num(w(1)) : percent = (w.Length > 2 AndAlso w(2) = "percent")
                    Case "def_parallel_run" : multi = True
                End Select
            Next
            If stl = "" OrElse blk = "" Then Throw New Exception(bat & " names no import_facet_data or export_c_blocks file")

            ' The triangles of each "solid" of the STL, 9 coordinates each.
            Dim solids As New List(Of List(Of Double()))
            Dim corners As New List(Of Double)
            For Each line As String In File.ReadLines(stl)
                Dim w As String() = Words(line)
                If w.Length = 0 Then Continue For
                If w(0).ToLower() = "solid" OrElse solids.Count = 0 Then solids.Add(New List(Of Double()))
                If w(0).ToLower() = "vertex" AndAlso w.Length = 4 Then
                    corners.AddRange(w.Skip(1).Select(Function(s) Num(s)))
                    If corners.Count = 9 Then solids(solids.Count - 1).Add(corners.ToArray()) : corners.Clear()
                End If
            Next
            solids.RemoveAll(Function(s) s.Count = 0)
            If solids.Count = 0 Then Throw New Exception(stl & " holds no triangles (only ASCII STL is read)")

            If multi Then
                Dim names As New List(Of String)
                For s As Integer = 0 To solids.Count - 1
                    names.Add(Path.ChangeExtension(blk, Nothing) & "_" & (s + 1) & ".blk")
                    WriteBlocks(names(s), solids(s), skin, percent, scale, stl)
                Next
                File.WriteAllLines(blk, names)
            Else
                WriteBlocks(blk, solids.SelectMany(Function(s) s).ToList(), skin, percent, scale, stl)
            End If
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("STL2BLK: " & ex.Message)
            Return 1
        End Try
    End Function

    Sub WriteBlocks(ByVal blkFile As String, ByVal tris As List(Of Double()), ByVal skin As Double, ByVal percent As Boolean, ByVal scale As Double, ByVal source As String)
        Dim lo(2), hi(2), h(2) As Double, n(2) As Integer
        For a As Integer = 0 To 2
            Dim ax As Integer = a
            lo(a) = tris.Min(Function(t) Math.Min(t(ax), Math.Min(t(ax + 3), t(ax + 6))))
            hi(a) = tris.Max(Function(t) Math.Max(t(ax), Math.Max(t(ax + 3), t(ax + 6))))
        Next
        Dim longest As Double = Math.Max(hi(0) - lo(0), Math.Max(hi(1) - lo(1), hi(2) - lo(2)))
        Dim cell As Double = If(percent, skin * longest, skin)
        If Not cell > 0 Then cell = longest / 50
        For a As Integer = 0 To 2
            n(a) = CInt(Math.Min(50, Math.Max(1, Math.Ceiling((hi(a) - lo(a)) / cell))))
            h(a) = (hi(a) - lo(a)) / n(a)
        Next

        Dim lines As New List(Of String) From {"STL2BLK stand-in blocks of " & source,
            String.Format(Inv, "grid {0} x {1} x {2} over the bounding box, cells whose centres lie inside the surface", n(0), n(1), n(2)),
            "x1 x2 y1 y2 z1 z2 (STL millimetres times the scale factor " & scale.ToString(Inv) & ")"}
        For k As Integer = 0 To n(2) - 1
            For j As Integer = 0 To n(1) - 1
                ' The ray starts a little off the cell centre so that it does not run along a shared triangle edge.
                Dim y As Double = lo(1) + (j + 0.500123) * h(1), z As Double = lo(2) + (k + 0.500171) * h(2)
                Dim xs As New List(Of Double)
                For Each t As Double() In tris
                    ' Where the line through (y, z) along x meets the triangle: barycentric u, v in the y-z plane.
                    Dim d As Double = (t(4) - t(1)) * (t(8) - t(2)) - (t(7) - t(1)) * (t(5) - t(2))
                    If d = 0 Then Continue For
                    Dim u As Double = ((y - t(1)) * (t(8) - t(2)) - (t(7) - t(1)) * (z - t(2))) / d
                    Dim v As Double = ((t(4) - t(1)) * (z - t(2)) - (y - t(1)) * (t(5) - t(2))) / d
                    If u >= 0 AndAlso v >= 0 AndAlso u + v <= 1 Then xs.Add(t(0) + u * (t(3) - t(0)) + v * (t(6) - t(0)))
                Next
                Dim start As Integer = -1
                For i As Integer = 0 To n(0)
                    Dim x As Double = lo(0) + (i + 0.5) * h(0)
                    Dim inside As Boolean = i < n(0) AndAlso xs.Where(Function(s) s > x).Count() Mod 2 = 1
                    If inside AndAlso start < 0 Then start = i
                    If Not inside AndAlso start >= 0 Then
                        lines.Add(Box({lo(0) + start * h(0), lo(0) + i * h(0), lo(1) + j * h(1), lo(1) + (j + 1) * h(1), lo(2) + k * h(2), lo(2) + (k + 1) * h(2)}, scale))
                        start = -1
                    End If
                Next
            Next
        Next
        If lines.Count = 3 Then lines.Add(Box({lo(0), hi(0), lo(1), hi(1), lo(2), hi(2)}, scale))
        File.WriteAllLines(blkFile, lines)
    End Sub

    Function Box(ByVal v As Double(), ByVal scale As Double) As String
        Return String.Join(" ", v.Select(Function(x) (x * scale).ToString("G10", Inv)))
    End Function

    ''' <summary>The GUI builds its paths with "\"; elsewhere than Windows they become the local separator.</summary>
    Function LocalPath(ByVal p As String) As String
        Return p.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    ''' <summary>The text between the first and the last double quote of a batch line.</summary>
    Function Quoted(ByVal line As String) As String
        Return line.Substring(line.IndexOf(""""c) + 1, line.LastIndexOf(""""c) - line.IndexOf(""""c) - 1)
    End Function

    Function Words(ByVal line As String) As String()
        Return line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Function Num(ByVal s As String) As Double
        Return Double.Parse(s, NumberStyles.Float, Inv)
    End Function
End Module
