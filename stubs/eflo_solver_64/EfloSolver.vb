' Stand-in for eflo_solver_64.exe and ADFlo3D.exe, the ElectroFlo solver, which is not in the repository and which
' no package registry serves. Both stand-in projects compile this one file; the name the program runs under picks
' the argument order GlbRunE.clsRun.RunModel uses:
'   eflo_solver_64  tes28slv01 "<job>\<Model>" "<solver folder>" "<restart file | none>" "<interface folder>"
'   ADFlo3D         tes28slv01 "<Model>" "<job>" "<GUI folder>"
' It is not a CFD solver. It reads the deck <job>\<Model>.inp that EModel.Create_Input_File writes and computes a
' steady conduction temperature field from it by this rule:
'   - cells: the deck's mesh (Meshing Parameters: first face and cell widths per axis). A cell belongs to the first
'     row of Block Parameters whose box holds its centre (blockid = that row number, 0 = fluid), as CalcMatGrid
'     gives the first block of Blk_Ordered priority.
'   - conductivity: the block material's Kx, Ky, Kz (its first temperature row; Kx on every axis unless SWorth = 1);
'     the fluid's K in fluid cells and for materials the deck lists no properties for (0.026 if it lists none).
'   - heat: each heated volume's W/m3 times the volume it shares with the cell, each thermal heat flux's W/m2 times
'     the area it shares with the cells it covers (picked as for Temperature planes), and heat point sources (W).
'   - fixed temperatures: blocks with SWT = 1, thermal Temperature boxes/planes (the cells whose centres they hold,
'     or the cell holding a plane) and temperature point sources. Every other cell starts at its block's TdatSR,
'     fluid cells at Tref.
'   - the outer faces of the mesh are held at the deck's reference temperature Tref (half-cell conduction).
'   - Gauss-Seidel sweeps T = (q + sum G*Tn) / sum G over the free cells, G = face area / (d1/2k1 + d2/2k2), up to
'     MNTr sweeps (ModelVars row) or until the largest change is below TolT. quit.dat in the job folder stops it
'     early, with results written.
' Convection, radiation, flow, electrics, links and transients in the deck are not solved; velocities
' and pressures are reported as 0. Outputs, in the units the deck's Output Variables lines give: <Model>.3d.log
' (a row per sweep), <Model>.3detail.log, <Model>.log (the block table ReadBlockResults reads) and last <Model>.vtr
' (ASCII VTK XML RectilinearGrid: face coordinates, cell arrays Temperature, blockid and Conductivity), written under another
' name and renamed so the GUI never sees it half written. A deck it cannot read gives <job>\Error.log with the reason.
Imports System.Globalization
Imports System.IO
Imports System.Text

Module EfloSolver
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private Lines As String()

    Function Main(ByVal args As String()) As Integer
        Dim jobDir As String = Directory.GetCurrentDirectory()
        Try
            If args.Length < 3 Then Throw New Exception("expected the arguments: tes28slv01 ""<model>"" ""<folder>"" ...")
            Dim baseName As String
            If String.Equals(Reflection.Assembly.GetEntryAssembly().GetName().Name, "ADFlo3D", StringComparison.OrdinalIgnoreCase) Then
                baseName = Path.Combine(LocalPath(args(2)), args(1))
            Else
                baseName = LocalPath(args(1))
            End If
            If Path.GetDirectoryName(baseName) <> "" Then jobDir = Path.GetDirectoryName(baseName)
            Solve(baseName, jobDir)
            Return 0
        Catch ex As Exception
            File.WriteAllText(Path.Combine(jobDir, "Error.log"), "The solver stopped: " & ex.Message & vbCrLf)
            Return 1
        End Try
    End Function

    ''' <summary>The GUI builds its paths with "\"; elsewhere than Windows they become the local separator.</summary>
    Function LocalPath(ByVal p As String) As String
        Return p.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    ''' <summary>Index of the first line at or after start whose trimmed text starts with key.</summary>
    Function Find(ByVal key As String, Optional ByVal start As Integer = 0) As Integer
        For i As Integer = start To Lines.Length - 1
            If Lines(i).Trim().StartsWith(key) Then Return i
        Next
        Throw New Exception("no line starting """ & key & """")
    End Function

    Function Words(ByVal i As Integer) As String()
        Return Lines(i).Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Function Num(ByVal s As String) As Double
        Return Double.Parse(s, NumberStyles.Float, Inv)
    End Function

    Function Fmt(ByVal x As Double) As String
        Return x.ToString("0.00000000E+00", Inv)
    End Function

    Sub Solve(ByVal baseName As String, ByVal jobDir As String)
        Dim inp As String = baseName & ".inp"
        If Not File.Exists(inp) Then Throw New Exception("the input deck " & inp & " does not exist")
        Lines = File.ReadAllLines(inp)
        Dim section As String = "ModelVars"
        Dim maxSweeps, ni, nj, nk As Integer
        Dim tRef, tolT, lenScale, tScale, tOffset, powScale, kScale, kFluid As Double
        Dim f(2)() As Double
        Dim blocks As New List(Of Double())     ' x1 x2 y1 y2 z1 z2 MID TdatSR SWT
        Dim mats As New Dictionary(Of Integer, Double())
        Dim fixBoxes As New List(Of Double())   ' x1 x2 y1 y2 z1 z2 T
        Dim heatBoxes As New List(Of Double())  ' x1 x2 y1 y2 z1 z2 W/m3
        Dim fluxBoxes As New List(Of Double())  ' x1 x2 y1 y2 z1 z2 W/m2
        Dim points As New List(Of Double())     ' i j k (0-based) value type (1 heat, 2 temperature)
        Try
            ' The GUI lines the ModelVars row up with TAB(n), which starts a new line when a value is
            ' wider than its column (e.g. MNTr = 100000), so the row is read as a run of words.
            Dim mv As New List(Of String)
            Dim mvRow As Integer = Find("Ver  FlgSD") + 2
            Do While mv.Count < 7
                mv.AddRange(Words(mvRow))
                mvRow += 1
            Loop
            maxSweeps = Math.Max(1, CInt(mv(6)))
            Dim w As String() = Words(Find("DTime") + 2)
            tRef = Num(w(1)) : tolT = Num(w(5))

            section = "Output Variables"
            Dim o As Integer = Find("Output Variables")
            lenScale = Num(Words(Find("Length", o) + 1)(1))
            w = Words(Find("Temperature", o) + 1)
            tScale = Num(w(1)) : tOffset = Num(w(2))
            powScale = Num(Words(Find("Power", o) + 1)(1))
            kScale = Num(Words(Find("Conductivity", o) + 1)(1))

            section = "Array Max Vals"
            w = Words(Find("<< Array Max Vals") + 3)
            ni = CInt(w(0)) : nj = CInt(w(1)) : nk = CInt(w(2))
            If ni < 1 OrElse nj < 1 OrElse nk < 1 Then Throw New Exception("the mesh has no cells")

            section = "Block Parameters"
            Dim b As Integer = Find("<< Block Parameters")
            For r As Integer = 1 To CInt(Lines(b + 2).Trim())
                blocks.Add(Words(b + 5 + r).Take(9).Select(Function(s) Num(s)).ToArray())
            Next

            section = "Fluid Properties"
            Dim fl As Integer = Find("FLTmpMx", Find("<< Fluid Properties"))
            kFluid = If(CInt(Lines(fl + 2).Trim()) > 0, Num(Words(fl + 6)(3)), 0.026)

            section = "Material Properties"
            Dim m As Integer = Find("<< Material Properties")
            For r As Integer = 1 To CInt(Lines(m + 1).Trim())
                m = Find("[MID]", m + 1)
                w = Words(m + 3)    ' SWorth SWTmp Jmx Name
                If CInt(w(2)) > 0 Then
                    Dim kr As String() = Words(m + 8)   ' first row T Cp Kx Ky Kz
                    Dim kx As Double = Num(kr(2))
                    mats(CInt(Lines(m + 1).Trim())) = If(w(0) = "1", New Double() {kx, Num(kr(3)), Num(kr(4))}, New Double() {kx, kx, kx})
                End If
            Next

            section = "Temperature/Voltage"
            Dim t As Integer = Find("<< Temperature/Voltage")
            Dim row As Integer = t + 6
            For r As Integer = 1 To CInt(Lines(t + 3).Trim())
                w = Words(row)      ' Temp Type NFT SWE CurVolt XMin XMax YMin YMax ZMin ZMax Dir Fixed EltGrpID Name
                If w(3) = "0" AndAlso w(13) = "0" Then fixBoxes.Add(New Double() {Num(w(5)), Num(w(6)), Num(w(7)), Num(w(8)), Num(w(9)), Num(w(10)), Num(w(0))})
                row += 1 + If(w(1) = "2", 2 + CInt(w(2)), 0)
            Next

            section = "Heat Flux/Current"
            Dim hf As Integer = Find("<< Heat Flux/Current")
            row = hf + 6
            For r As Integer = 1 To CInt(Lines(hf + 3).Trim())
                w = Words(row)      ' Heat Type NFT SWE XMin XMax YMin YMax ZMin ZMax Dir EltGrpID Area Name
                If w(3) = "0" AndAlso w(11) = "0" Then fluxBoxes.Add(New Double() {Num(w(4)), Num(w(5)), Num(w(6)), Num(w(7)), Num(w(8)), Num(w(9)), Num(w(0))})
                row += 1 + If(w(1) = "2", 2 + CInt(w(2)), 0)
            Next

            section = "Heated Volume"
            Dim h As Integer = Find("<< Heated Volume")
            Dim nh As Integer = CInt(Lines(h + 3).Trim())
            row = h + 6 + nh
            For r As Integer = 0 To nh - 1
                w = Words(h + 6 + r)
                row = Find("Type", row) + 2
                heatBoxes.Add(New Double() {Num(w(0)), Num(w(1)), Num(w(2)), Num(w(3)), Num(w(4)), Num(w(5)), Num(Words(row)(3))})
            Next

            section = "Point Source"
            Dim p As Integer = Find("<< Point Source")
            row = p + 6
            For r As Integer = 1 To CInt(Lines(p + 3).Trim())
                w = Words(row)      ' Value IPnt JPnt KPnt Type SwEl VrTp NFT CurrVolt Name
                If w(5) = "0" Then points.Add(New Double() {Num(w(1)) - 1, Num(w(2)) - 1, Num(w(3)) - 1, Num(w(0)), Num(w(4))})
                row += 1 + If(w(6) = "1", 2 + CInt(w(7)), 0)
            Next

            section = "Meshing Parameters"
            Dim g As Integer = Find("<< Meshing Parameters")
            w = Words(g + 3)
            Dim counts As Integer() = {ni, nj, nk}
            Dim keys As String() = {"[imax]", "[jmax]", "[Kmax]"}
            For a As Integer = 0 To 2
                Dim c As Integer = Find(keys(a), g)
                If CInt(Lines(c + 1).Trim()) <> counts(a) Then Throw New Exception(keys(a) & " differs from Array Max Vals")
                f(a) = New Double(counts(a)) {}
                f(a)(0) = Num(w(a))
                For e As Integer = 1 To counts(a)
                    Dim d As Double = Num(Words(c + 3 + e)(1))
                    If Not d > 0 Then Throw New Exception("cell " & e & " of " & keys(a) & " has no width")
                    f(a)(e) = f(a)(e - 1) + d
                Next
            Next
        Catch ex As Exception
            Throw New Exception("cannot read the deck " & inp & " (" & section & "): " & If(TypeOf ex Is IndexOutOfRangeException, "the section is cut short", ex.Message))
        End Try

        ' Cells, numbered x fastest, then y, then z.
        Dim nn As Integer() = {ni, nj, nk}
        Dim stride As Integer() = {1, ni, ni * nj}
        Dim n As Integer = ni * nj * nk
        Dim blockId(n - 1) As Integer, temp(n - 1) As Double, q(n - 1) As Double, vol(n - 1) As Double
        Dim fixedCell(n - 1) As Boolean, cond(n - 1)() As Double
        Dim half(2)() As Double     ' k * area / (width / 2) per axis: the conductance from the centre to a face
        For a As Integer = 0 To 2
            half(a) = New Double(n - 1) {}
        Next
        For c As Integer = 0 To n - 1
            Dim d(2), centre(2) As Double
            For a As Integer = 0 To 2
                Dim i As Integer = (c \ stride(a)) Mod nn(a)
                d(a) = f(a)(i + 1) - f(a)(i)
                centre(a) = (f(a)(i) + f(a)(i + 1)) / 2
            Next
            vol(c) = d(0) * d(1) * d(2)
            temp(c) = tRef
            Dim k As Double() = {kFluid, kFluid, kFluid}
            For bi As Integer = 0 To blocks.Count - 1
                Dim bl As Double() = blocks(bi)
                If Enumerable.Range(0, 3).All(Function(a) bl(2 * a) <= centre(a) AndAlso centre(a) <= bl(2 * a + 1)) Then
                    blockId(c) = bi + 1
                    temp(c) = bl(7)
                    fixedCell(c) = (bl(8) = 1)
                    If mats.ContainsKey(CInt(bl(6))) Then k = mats(CInt(bl(6)))
                    Exit For
                End If
            Next
            cond(c) = k
            For a As Integer = 0 To 2
                half(a)(c) = k(a) * (vol(c) / d(a)) / (d(a) / 2)
            Next
        Next
        For Each bx As Double() In fixBoxes
            For Each c As Integer In Covered(bx, f, nn)
                fixedCell(c) = True : temp(c) = bx(6)
            Next
        Next
        For Each bx As Double() In heatBoxes
            For c As Integer = 0 To n - 1
                Dim share As Double = bx(6)
                For a As Integer = 0 To 2
                    Dim i As Integer = (c \ stride(a)) Mod nn(a)
                    share *= Math.Max(0, Math.Min(bx(2 * a + 1), f(a)(i + 1)) - Math.Max(bx(2 * a), f(a)(i)))
                Next
                q(c) += share
            Next
        Next
        For Each bx As Double() In fluxBoxes
            For Each c As Integer In Covered(bx, f, nn)
                Dim share As Double = bx(6)
                For a As Integer = 0 To 2
                    Dim i As Integer = (c \ stride(a)) Mod nn(a)
                    If bx(2 * a + 1) > bx(2 * a) Then share *= Math.Max(0, Math.Min(bx(2 * a + 1), f(a)(i + 1)) - Math.Max(bx(2 * a), f(a)(i)))
                Next
                q(c) += share
            Next
        Next
        For Each pt As Double() In points
            If pt(0) < 0 OrElse pt(0) >= ni OrElse pt(1) < 0 OrElse pt(1) >= nj OrElse pt(2) < 0 OrElse pt(2) >= nk Then Continue For
            Dim c As Integer = CInt(pt(0) + ni * (pt(1) + nj * pt(2)))
            If pt(4) = 2 Then
                fixedCell(c) = True : temp(c) = pt(3)
            Else
                q(c) += pt(3)
            End If
        Next

        Dim detail As New StreamWriter(New FileStream(baseName & ".3detail.log", FileMode.Create, FileAccess.Write, FileShare.ReadWrite), Encoding.ASCII)
        detail.AutoFlush = True
        detail.WriteLine("Solver stand-in: steady conduction by Gauss-Seidel sweeps (no flow, convection or radiation)")
        detail.WriteLine(String.Format(Inv, "Deck {0}: {1} x {2} x {3} cells, {4} blocks, {5} fixed-temperature cells, {6:G6} W of heat, Tref {7:G6} K",
                                       inp, ni, nj, nk, blocks.Count, fixedCell.Count(Function(x) x), q.Sum(), tRef))
        Dim log3d As New StreamWriter(New FileStream(baseName & ".3d.log", FileMode.Create, FileAccess.Write, FileShare.ReadWrite), Encoding.ASCII)
        log3d.AutoFlush = True
        log3d.WriteLine(" Iter       Err            Tmax           Tmin           Umax           Umin           Vmax           Vmin           Wmax           Wmin          |V|max         |V|min          Pmax           Pmin")
        log3d.WriteLine(" ----  " & String.Join("  ", Enumerable.Repeat("-------------", 13)))
        Dim quitFile As String = Path.Combine(jobDir, "quit.dat")
        Dim sweep As Integer, err As Double
        Dim reason As String = "reached MNTr = " & maxSweeps & " sweeps"
        For sweep = 1 To maxSweeps
            err = 0
            Dim tMax As Double = Double.MinValue, tMin As Double = Double.MaxValue
            For c As Integer = 0 To n - 1
                If Not fixedCell(c) Then
                    Dim sumG As Double = 0, sumGT As Double = q(c)
                    For a As Integer = 0 To 2
                        Dim i As Integer = (c \ stride(a)) Mod nn(a)
                        For side As Integer = -1 To 1 Step 2
                            Dim g As Double = half(a)(c), tn As Double = tRef
                            If Not ((side < 0 AndAlso i = 0) OrElse (side > 0 AndAlso i = nn(a) - 1)) Then
                                Dim other As Integer = c + side * stride(a)
                                g = 1 / (1 / half(a)(c) + 1 / half(a)(other))
                                tn = temp(other)
                            End If
                            sumG += g : sumGT += g * tn
                        Next
                    Next
                    If sumG > 0 Then
                        err = Math.Max(err, Math.Abs(sumGT / sumG - temp(c)))
                        temp(c) = sumGT / sumG
                    End If
                End If
                tMax = Math.Max(tMax, temp(c)) : tMin = Math.Min(tMin, temp(c))
            Next
            log3d.WriteLine(sweep.ToString().PadLeft(5) & "  " & String.Join("  ", {Fmt(err * tScale), Fmt(tMax * tScale + tOffset), Fmt(tMin * tScale + tOffset)}.Concat(Enumerable.Repeat(Fmt(0), 10))))
            If err < tolT Then reason = "largest change below TolT" : Exit For
            If File.Exists(quitFile) Then
                File.Delete(quitFile)
                reason = "quit.dat found"
                Exit For
            End If
        Next
        log3d.Close()
        detail.WriteLine(String.Format(Inv, "Stopped after {0} sweeps ({1}); largest change in the last sweep {2:G6} K", Math.Min(sweep, maxSweeps), reason, err))
        detail.Close()

        ' Block table: one row per Block Parameters row, in deck order.
        Dim nb As Integer = blocks.Count
        Dim bMin(nb), bMax(nb), bSum(nb), bPow(nb), bVol(nb) As Double
        For bi As Integer = 1 To nb
            bMin(bi) = Double.MaxValue : bMax(bi) = Double.MinValue
        Next
        For c As Integer = 0 To n - 1
            Dim bi As Integer = blockId(c)
            bMin(bi) = Math.Min(bMin(bi), temp(c)) : bMax(bi) = Math.Max(bMax(bi), temp(c))
            bSum(bi) += temp(c) * vol(c) : bPow(bi) += q(c) : bVol(bi) += vol(c)
        Next
        Dim sb As New StringBuilder
        sb.AppendLine("Solver stand-in block summary for " & inp)
        sb.AppendLine("      Tmin            Tmax            Tavg            Power           Volume")
        sb.AppendLine("--------------  --------------  --------------  --------------  --------------")
        For bi As Integer = 1 To nb
            If bVol(bi) > 0 Then
                bSum(bi) /= bVol(bi)
            Else    ' a block no cell centre falls in: the temperature of a cell it touches
                Dim cells As List(Of Integer) = Covered(blocks(bi - 1), f, nn)
                bSum(bi) = If(cells.Count > 0, temp(cells(0)), tRef)
                bMin(bi) = bSum(bi) : bMax(bi) = bSum(bi)
            End If
            sb.AppendLine(String.Join("  ", {Fmt(bMin(bi) * tScale + tOffset), Fmt(bMax(bi) * tScale + tOffset), Fmt(bSum(bi) * tScale + tOffset),
                                            Fmt(bPow(bi) * powScale * lenScale ^ 3), Fmt(bVol(bi) * lenScale ^ 3)}))
        Next
        File.WriteAllText(baseName & ".log", sb.ToString(), Encoding.ASCII)

        ' The .vtr comes last: the GUI takes its appearance as the end of the run.
        sb.Clear()
        Dim extent As String = String.Format("0 {0} 0 {1} 0 {2}", ni, nj, nk)
        sb.AppendLine("<?xml version=""1.0""?>")
        sb.AppendLine("<VTKFile type=""RectilinearGrid"" version=""0.1"" byte_order=""LittleEndian"">")
        sb.AppendLine("<RectilinearGrid WholeExtent=""" & extent & """>")
        sb.AppendLine("<Piece Extent=""" & extent & """>")
        sb.AppendLine("<CellData Scalars=""Temperature"">")
        AppendArray(sb, "Float64", "Temperature", temp.Select(Function(x) Fmt(x * tScale + tOffset)))
        AppendArray(sb, "Int32", "blockid", blockId.Select(Function(x) x.ToString(Inv)))
        AppendArray(sb, "Float64", "Conductivity", cond.Select(Function(x) String.Join(" ", x.Select(Function(v) Fmt(v * kScale)))), 3)
        sb.AppendLine("</CellData>")
        sb.AppendLine("<Coordinates>")
        For a As Integer = 0 To 2
            AppendArray(sb, "Float64", "XYZ".Substring(a, 1), f(a).Select(Function(x) Fmt(x * lenScale)))
        Next
        sb.AppendLine("</Coordinates>")
        sb.AppendLine("</Piece>")
        sb.AppendLine("</RectilinearGrid>")
        sb.AppendLine("</VTKFile>")
        File.WriteAllText(baseName & ".vtr.part", sb.ToString(), Encoding.ASCII)
        If File.Exists(baseName & ".vtr") Then File.Delete(baseName & ".vtr")
        File.Move(baseName & ".vtr.part", baseName & ".vtr")
    End Sub

    Sub AppendArray(ByVal sb As StringBuilder, ByVal type As String, ByVal name As String, ByVal values As IEnumerable(Of String), Optional ByVal components As Integer = 1)
        sb.AppendLine("<DataArray type=""" & type & """ Name=""" & name & """ NumberOfComponents=""" & components & """ format=""ascii"">")
        sb.AppendLine(String.Join(" ", values))
        sb.AppendLine("</DataArray>")
    End Sub

    ''' <summary>
    ''' The cells a fixed-temperature box covers: on each axis those whose centres it holds, or, for a plane or a box
    ''' thinner than a cell, the first cell holding its middle. Empty when the box lies outside the mesh.
    ''' </summary>
    Function Covered(ByVal box As Double(), ByVal f As Double()(), ByVal nn As Integer()) As List(Of Integer)
        Dim lo(2), hi(2) As Integer
        For a As Integer = 0 To 2
            lo(a) = -1 : hi(a) = -2
            For i As Integer = 0 To nn(a) - 1
                Dim centre As Double = (f(a)(i) + f(a)(i + 1)) / 2
                If box(2 * a) <= centre AndAlso centre <= box(2 * a + 1) Then
                    If lo(a) < 0 Then lo(a) = i
                    hi(a) = i
                End If
            Next
            If lo(a) < 0 Then
                Dim mid As Double = (box(2 * a) + box(2 * a + 1)) / 2
                Dim tol As Double = 0.000001 * (f(a)(nn(a)) - f(a)(0))   ' the faces are sums of single-precision widths
                For i As Integer = 0 To nn(a) - 1
                    If f(a)(i) - tol <= mid AndAlso mid <= f(a)(i + 1) + tol Then lo(a) = i : hi(a) = i : Exit For
                Next
            End If
        Next
        Dim cells As New List(Of Integer)
        For k As Integer = lo(2) To hi(2)
            For j As Integer = lo(1) To hi(1)
                For i As Integer = lo(0) To hi(0)
                    cells.Add(i + nn(0) * (j + nn(1) * k))
                Next
            Next
        Next
        Return cells
    End Function
End Module
