' Stand-in for RADVIEW.exe, the radiation view-factor program, which is not in the repository and which no package
' registry serves. BCRadiation.Radiation.Calculate_ViewFactors_new starts it as  RADVIEW.exe "<View_In.dat>" "<VIEWF.out>"
' and waits. It reads the "V <n> x y z" vertices and the "S <n> v1 v2 v3 v4 base cmb emit name" surfaces of
' View_In.dat (v4 = 0 makes a triangle) and computes each view factor by the centroid-to-centroid approximation,
' with no test for surfaces in between:
'     F(i,j) = max(0, cos ti) * max(0, cos tj) * A(j) / (pi * r^2),   F(i,i) = 0,
' r joining the centroids (vertex means), ti and tj the angles between r and each surface's normal, taken by the
' right-hand rule over v1 v2 v3 v4 (setVerticesAndSurfaces orders them to point along the plane's direction).
' Each F is clipped to 1, and a row summing above 1 is scaled down to sum 1. VIEWF.out holds a first line ending in
' the surface count (the field CreateVIEWdatFromModelVIEW replaces), a line of the surface areas, then one row of the
' N view factors from each surface (the rows formVFDisp.Load_ViewFactors_new reads).
Imports System.Globalization
Imports System.IO

Module RadView
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    Function Main(ByVal args As String()) As Integer
        Try
            If args.Length < 2 Then Throw New Exception("usage: RADVIEW <View_In.dat> <VIEWF.out>")
            Dim verts As New Dictionary(Of Integer, Double())
            Dim surfs As New List(Of Integer())
            For Each line As String In File.ReadAllLines(LocalPath(args(0)))
                Dim w As String() = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                If w.Length = 0 Then Continue For
                If w(0) = "End" Then Exit For
                If w(0) = "V" Then verts(CInt(w(1))) = w.Skip(2).Take(3).Select(Function(s) Double.Parse(s, Inv)).ToArray()
                If w(0) = "S" Then surfs.Add(w.Skip(2).Take(4).Select(Function(s) CInt(s)).Where(Function(v) v > 0).ToArray())
            Next
            Dim n As Integer = surfs.Count
            Dim centre(n - 1)(), normal(n - 1)(), area(n - 1) As Double
            For s As Integer = 0 To n - 1
                Dim p As Double()() = surfs(s).Select(Function(v) verts(v)).ToArray()
                centre(s) = {p.Average(Function(q) q(0)), p.Average(Function(q) q(1)), p.Average(Function(q) q(2))}
                ' Newell's normal: its length is twice the area.
                Dim nv(2) As Double
                For k As Integer = 0 To p.Length - 1
                    Dim a As Double() = p(k), b As Double() = p((k + 1) Mod p.Length)
                    nv(0) += (a(1) - b(1)) * (a(2) + b(2))
                    nv(1) += (a(2) - b(2)) * (a(0) + b(0))
                    nv(2) += (a(0) - b(0)) * (a(1) + b(1))
                Next
                Dim len As Double = Math.Sqrt(nv(0) ^ 2 + nv(1) ^ 2 + nv(2) ^ 2)
                area(s) = len / 2
                normal(s) = If(len > 0, nv.Select(Function(x) x / len).ToArray(), nv)
            Next

            Dim rows As New List(Of String) From {"RADVIEW stand-in centroid view factors, surfaces " & n,
                                                  String.Join(" ", area.Select(Function(x) x.ToString("0.000000E+00", Inv)))}
            For i As Integer = 0 To n - 1
                Dim f(n - 1) As Double
                For j As Integer = 0 To n - 1
                    If j = i Then Continue For
                    Dim r As Double() = {centre(j)(0) - centre(i)(0), centre(j)(1) - centre(i)(1), centre(j)(2) - centre(i)(2)}
                    Dim r2 As Double = r(0) ^ 2 + r(1) ^ 2 + r(2) ^ 2
                    If r2 = 0 Then Continue For
                    Dim cosI As Double = (normal(i)(0) * r(0) + normal(i)(1) * r(1) + normal(i)(2) * r(2)) / Math.Sqrt(r2)
                    Dim cosJ As Double = -(normal(j)(0) * r(0) + normal(j)(1) * r(1) + normal(j)(2) * r(2)) / Math.Sqrt(r2)
                    f(j) = Math.Min(1, Math.Max(0, cosI) * Math.Max(0, cosJ) * area(j) / (Math.PI * r2))
                Next
                Dim sum As Double = f.Sum()
                rows.Add(String.Join(" ", f.Select(Function(x) If(sum > 1, x / sum, x).ToString("0.000000E+00", Inv))))
            Next
            File.WriteAllLines(LocalPath(args(1)), rows)
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("RADVIEW: " & ex.Message)
            Return 1
        End Try
    End Function

    ''' <summary>The GUI builds its paths with "\"; elsewhere than Windows they become the local separator.</summary>
    Function LocalPath(ByVal p As String) As String
        Return p.Replace("\"c, Path.DirectorySeparatorChar)
    End Function
End Module
