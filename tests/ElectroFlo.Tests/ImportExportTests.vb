Imports System.Drawing
Imports System.Globalization
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbFormDeclaration
Imports ElectroFlo.GlbResultsE

Public Class ImportExportTests
    ''' <summary>An ASCII STL of the box (x1, y1, z1)-(x2, y2, z2) in millimetres: two triangles per face.</summary>
    Private Function BoxStl(ByVal name As String, ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double) As String
        Dim p = Function(i As Integer) String.Format(CultureInfo.InvariantCulture, "      vertex {0} {1} {2}", If((i And 1) = 0, x1, x2), If((i And 2) = 0, y1, y2), If((i And 4) = 0, z1, z2))
        Dim faces = {({0, 2, 3, 1}), ({4, 5, 7, 6}), ({0, 1, 5, 4}), ({2, 6, 7, 3}), ({0, 4, 6, 2}), ({1, 3, 7, 5})}
        Dim sb As New System.Text.StringBuilder("solid " & name & vbLf)
        For Each f In faces
            For Each tri In {({f(0), f(1), f(2)}), ({f(0), f(2), f(3)})}
                sb.Append("  facet normal 0 0 0" & vbLf & "    outer loop" & vbLf)
                For Each v In tri
                    sb.Append(p(v) & vbLf)
                Next
                sb.Append("    endloop" & vbLf & "  endfacet" & vbLf)
            Next
        Next
        Return sb.Append("endsolid " & name & vbLf).ToString()
    End Function

    ''' <summary>An STL box converted by the import panel through STL2BLK becomes an imported solid whose blocks fill
    ''' the box.</summary>
    <Fact>
    Public Sub StlImportPanelConvertsTheBoxToBlocks()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = Program.NewModel("stl")
                   Dim stl = Path.Combine(Path.GetDirectoryName(file), "box.stl")
                   IO.File.WriteAllText(stl, BoxStl("box", 0, 0, 0, 20, 10, 5))
                   Dim mark = Program.ConsoleLines().Count
                   Dialogs.AnswerFileDialog(stl)
                   main.ImportSTLToolStripMenuItem.PerformClick()
                   frmImportGeom.NameTextBox.Text = "Housing"
                   frmImportGeom.PercentNumericUpDown.Value = 25
                   frmImportGeom.ConvertButton.PerformClick()
                   frmImportGeom.AcceptButton.PerformClick()
                   frmImportGeom.DoneButton.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Dim housing = EMod.Solid_GetByName("Housing")
                   Assert.IsType(Of GlbGeom.Solid_Imported)(housing)
                   Dim blocks = housing.Components.Values
                   Assert.NotEmpty(blocks)
                   Assert.Equal(0.02 * 0.01 * 0.005, blocks.Sum(Function(b) (b.X2 - b.X1) * (b.Y2 - b.Y1) * (b.Z2 - b.Z1)), 9)
                   Assert.Equal(0.02, blocks.Max(Function(b) b.X2), 9)
               End Sub)
    End Sub

    ''' <summary>An STL the converter cannot turn into blocks is reported and leaves no solid; after a good
    ''' conversion Retry converts again under the same name and Discard removes the imported solid.</summary>
    <Fact>
    Public Sub StlImportReportsAFailedConversionAndRetryAndDiscardReplaceTheSolid()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim stl = Path.Combine(Path.GetDirectoryName(Program.NewModel("stlretry")), "part.stl")
                   IO.File.WriteAllText(stl, "solid empty" & vbLf & "endsolid empty" & vbLf)
                   Dim mark = Program.ConsoleLines().Count
                   Dialogs.AnswerFileDialog(stl)
                   main.ImportSTLToolStripMenuItem.PerformClick()
                   frmImportGeom.NameTextBox.Text = "Housing"
                   frmImportGeom.PercentNumericUpDown.Value = 25
                   frmImportGeom.ConvertButton.PerformClick()
                   Assert.Contains("The step file conversion was prematurely exited and the blocks were not created.", Program.ErrorsAfter(mark))
                   Assert.Empty(EMod.Solids)
                   Assert.False(frmImportGeom.ConfirmPanel.Visible)

                   IO.File.WriteAllText(stl, BoxStl("box", 0, 0, 0, 20, 10, 5))
                   mark = Program.ConsoleLines().Count
                   frmImportGeom.ConvertButton.PerformClick()
                   frmImportGeom.RetryButton.PerformClick()
                   Assert.Equal({"Housing"}, EMod.Solids.Select(Function(s) s.Name))
                   frmImportGeom.DiscardButton.PerformClick()
                   Assert.Empty(EMod.Solids)
                   Assert.True(frmImportGeom.ConvertPanel.Visible)
                   Assert.Equal("", Program.ErrorsAfter(mark))
               End Sub)
    End Sub

    ''' <summary>Retranslate from CAD in the list view converts the solid's changed STL anew; it retries an STL the
    ''' converter cannot turn into blocks, asks after ten tries whether to keep trying, and on No leaves the solid as it was.</summary>
    <Fact>
    Public Sub ListViewRetranslateConvertsTheChangedStlAndStopsWhenTheUserSaysNo()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim stl = Path.Combine(Path.GetDirectoryName(Program.NewModel("stlreconvert")), "box.stl")
                   IO.File.WriteAllText(stl, BoxStl("box", 0, 0, 0, 20, 10, 5))
                   Dialogs.AnswerFileDialog(stl)
                   main.ImportSTLToolStripMenuItem.PerformClick()
                   frmImportGeom.NameTextBox.Text = "Housing"
                   frmImportGeom.PercentNumericUpDown.Value = 25
                   frmImportGeom.ConvertButton.PerformClick()
                   frmImportGeom.AcceptButton.PerformClick()
                   frmImportGeom.DoneButton.PerformClick()
                   ' The solid's STL, now a longer box, is converted anew as facet data.
                   IO.File.WriteAllText(stl, BoxStl("box", 0, 0, 0, 40, 10, 5))
                   frmListview.Close()
                   main.ListviewToolStripMenuItem.PerformClick()
                   frmListview.Table1.TableModel.Selections.SelectCells(0, 0, 0, 5)
                   Dialogs.Answer(Of frmListViewSolConvert)(Sub(d) d.ApplyButton.PerformClick())
                   frmListview.ConvertSolidsToolStripMenuItem.PerformClick()
                   Assert.Equal(0.04, EMod.Solid_GetByName("Housing").Components.Values.Max(Function(b) b.X2), 9)
                   Dim blocks = EMod.Solid_GetByName("Housing").Components.Count
                   IO.File.WriteAllText(stl, "solid empty" & vbLf & "endsolid empty" & vbLf)
                   Dim mark = Program.ConsoleLines().Count
                   frmListview.Close()
                   main.ListviewToolStripMenuItem.PerformClick()
                   frmListview.Table1.TableModel.Selections.SelectCells(0, 0, 0, 5)
                   Dialogs.Answer(Of frmListViewSolConvert)(Sub(d) d.ApplyButton.PerformClick())
                   Dim keepTrying = Dialogs.Answer(Of Form)(Sub(box) box.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "No").PerformClick(),
                                                             Function(box) box.GetType().Name = "MessageBoxForm")
                   frmListview.ConvertSolidsToolStripMenuItem.PerformClick()
                   Assert.True(keepTrying.Done)
                   Assert.Contains(Program.ConsoleLines().Skip(mark), Function(l) l.Contains("Solid < Housing > not re-converted"))
                   Assert.Equal(blocks, EMod.Solid_GetByName("Housing").Components.Count)
               End Sub)
    End Sub

    ''' <summary>Without a CAD kernel, a STEP file picked for import is reported as unreadable (no crash, no hang,
    ''' no solid), and the Import panel's CAD conversion asks for solids picked in the 3D view.</summary>
    <Fact>
    Public Sub CadImportWithoutAKernelTellsTheUser()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = Program.NewModel("step")
                   Dim stp = Path.Combine(Path.GetDirectoryName(file), "part.step")
                   IO.File.WriteAllText(stp, "ISO-10303-21;" & vbLf & "HEADER;" & vbLf & "ENDSEC;" & vbLf & "DATA;" & vbLf & "ENDSEC;" & vbLf & "END-ISO-10303-21;" & vbLf)
                   Dim mark = Program.ConsoleLines().Count
                   Dim seen = Ui.Messages.Count
                   Dialogs.AnswerFileDialog(stp)
                   main.ImportSTEPToolStripMenuItem.PerformClick()
                   frmImportGeom.ConvertButton.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Contains(Ui.Messages.Skip(seen), Function(m) m.Contains("Cann't read this file"))
                   Assert.Contains(Ui.Messages.Skip(seen), Function(m) m.Contains("Please click on the solid(s) you want to convert"))
                   Assert.Equal(0, EMod.Solids.Count)
               End Sub)
    End Sub

    ''' <summary>PCB data made in the test: a Gerber layer (two traces of a 0.5 mm aperture, in mm; CR LF lines, as
    ''' the reader splits them), a layer-stack text file (a net on the top copper and a via) and an IDF 3.0 board with one
    ''' placed part (LF lines, as Unix tools write them).</summary>
    <Fact>
    Public Sub PcbDataImportsAsSolids()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim dir = Path.GetDirectoryName(Program.NewModel("pcb"))
                   Dim mark = Program.ConsoleLines().Count
                   Dim gerber = Path.Combine(dir, "traces.gbr")
                   IO.File.WriteAllText(gerber, String.Join(vbCrLf, "%MOMM*%", "%FSLAX24Y24*%", "%ADD10C,0.500*%", "G54D10*", "X0Y0D02*", "X100000Y0D01*", "X100000Y50000D01*", "M02*") & vbCrLf)
                   Dialogs.AnswerFileDialog(gerber)
                   main.ImportGerberToolStripMenuItem.PerformClick()

                   Dim stack = Path.Combine(dir, "stack.txt")
                   IO.File.WriteAllLines(stack, {"UNITS MM", "GRID 1000", "E_UNITS", "B_LAYERS", "1 TOP COND 0.035 Copper", "2 BOTTOM COND 0.035 Copper", "E_LAYERS",
                                                 "B_PADSTACKS", "1", "B_PADSTACK_GEOM", "1 0 0 0 0.3", "E_PADSTACK_GEOM", "E_PADSTACKS",
                                                 "NET GND", "BOUNDARY 1", "0 0", "10000 0", "10000 5000", "0 5000", "ENDEL", "ENDSTR",
                                                 "NET SIG", "VIA 1 2 0 1", "60000 40000", "ENDEL", "ENDSTR"})
                   Dialogs.AnswerFileDialog(stack)
                   main.ImportLayerStackToolStripMenuItem.PerformClick()

                   Dim idf = Path.Combine(dir, "board")
                   IO.File.WriteAllLines(idf & ".EMN", {".HEADER", "BOARD_FILE 3.0 ""test"" 2024/01/01.00:00:00 1", "board MM", ".END_HEADER",
                                                        ".BOARD_OUTLINE UNOWNED", "1.6", "0 0 0 0", "0 100 0 0", "0 100 50 0", "0 0 50 0", "0 0 0 0", ".END_BOARD_OUTLINE",
                                                        ".PLACEMENT", "U1_PKG ""PN1"" U1", "20 10 0 0 TOP PLACED", ".END_PLACEMENT"})
                   IO.File.WriteAllLines(idf & ".EMP", {".HEADER", "LIBRARY_FILE 3.0 ""test"" 2024/01/01.00:00:00 1", ".END_HEADER",
                                                        ".ELECTRICAL", "U1_PKG ""PN1"" MM 2.0", "0 0 0 0", "0 10 0 0", "0 10 5 0", "0 0 5 0", "0 0 0 0", ".END_ELECTRICAL"})
                   Dialogs.AnswerFileDialog(idf & ".EMN")
                   main.ImportIDFToolStripMenuItem.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Dim box = Function(name As String) EMod.Solid_GetByName(name).Components.Values.Select(Function(b) {b.X1, b.X2, b.Y1, b.Y2}.Select(Function(v) Math.Round(v, 6))).ToList()
                   Assert.Equal({({0, 0.01, -0.00025, 0.00025}), ({0.00975, 0.01025, 0, 0.005})}, box("traces").Select(Function(b) b.ToArray()))
                   Assert.Equal({({0, 0.01, 0, 0.005})}, box("GND").Select(Function(b) b.ToArray()))
                   Assert.Equal("PCB", EMod.Solid_GetByName("GND").PartPtr.AssemblyPtr.Name)
                   Dim via = EMod.Solid_GetByName("Via1_01").Components.Values.Single()
                   Assert.Equal(Math.Sqrt(Math.PI * 0.3 ^ 2 / 4) / 1000, via.X2 - via.X1, 6)
                   Assert.Equal({0.06, 0.04, 0.000035}, {(via.X1 + via.X2) / 2, (via.Y1 + via.Y2) / 2, via.Z2}.Select(Function(v) Math.Round(v, 6)))
                   Dim part = EMod.Solid_GetByName("U1_PKG").Components.Values.Single()
                   Assert.Equal({0.02, 0.01, 0.0016, 0.0036}, {part.X1, part.Y1, part.Z1, part.Z2}.Select(Function(v) Math.Round(v, 6)))
                   Assert.Equal(0.03, part.X2, 3)
                   Assert.Contains(EMod.Solids, Function(s) s.Name.StartsWith("Board_") AndAlso s.Components.Values.Single().Z2 = 0.0016)
                   ' A library in THOU under a board in MM: the outline takes the library's unit (10 mm wide again).
                   IO.File.Copy(idf & ".EMN", idf & "2.EMN")
                   IO.File.WriteAllLines(idf & "2.EMP", {".ELECTRICAL", "U1_PKG ""PN1"" THOU 78.74", "0 0 0 0", "0 393.7008 0 0", "0 393.7008 196.8504 0", "0 0 196.8504 0", "0 0 0 0", ".END_ELECTRICAL"})
                   Dialogs.AnswerFileDialog(idf & "2.EMN")
                   main.ImportIDFToolStripMenuItem.PerformClick()
                   Dim part2 = EMod.Solids.Single(Function(s) s.Name.StartsWith("U1_PKG_")).Components.Values.Single()
                   Assert.Equal(0.01, part2.X2 - part2.X1, 3)
               End Sub)
    End Sub

    ''' <summary>The ParaView panel writes the read results as a legacy binary VTK rectilinear grid (big-endian
    ''' coordinates, FIELD arrays as many as declared, bit arrays packed eight cells a byte), and the MuSES panel builds
    ''' the multi-system mesh.</summary>
    <Fact>
    Public Sub ParaviewAndMusesExportsOfTheResults()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim results = ResultsTests.ModelWithResults("export")
                   Dim mark = Program.ConsoleLines().Count
                   Dim vtk = Path.ChangeExtension(EMod.FilePathAndName, ".vtk")
                   ' Before results are read (earlier tests may have read some), vtk_msh asks for them and writes nothing.
                   eresult.ResultsRead = False
                   Program.Cmd("vtk_msh(" & vtk & ")")
                   Assert.Contains("Please read results", Program.ErrorsAfter(mark))
                   Assert.False(IO.File.Exists(vtk))
                   main.ReadResults(results)
                   mark = Program.ConsoleLines().Count
                   main.ParaviewToolStripMenuItem.PerformClick()
                   frmParaview.FileTextBox.Text = vtk
                   EMod.ParaviewVars.Hidden = False ' as in a model made by create_model: the FIELD count must still include it
                   frmParaview.ExportButton.PerformClick()

                   Dim data = IO.File.ReadAllBytes(vtk), pos = 0
                   Dim line = Function()
                                  Dim start = pos
                                  pos = Array.IndexOf(data, CByte(10), start) + 1
                                  Return System.Text.Encoding.ASCII.GetString(data, start, pos - start - 1)
                              End Function
                   Dim bigEndianFloats = Function(n As Integer) Enumerable.Range(0, n).Select(Function(i) BitConverter.ToSingle(data.Skip(pos + 4 * i).Take(4).Reverse().ToArray(), 0)).ToArray()
                   Dim m = EMod.MeshProperties
                   Assert.Equal({"# vtk DataFile Version 3.0", "GUI File from ElectroFlo to show different solid properties", "BINARY", "DATASET RECTILINEAR_GRID", $"DIMENSIONS {m.imax + 1} {m.jmax + 1} {m.kmax + 1}"}, Enumerable.Range(0, 5).Select(Function(i) line()).ToArray())
                   For Each axis In {({"X", m.imax, m.x1fm}), ({"Y", m.jmax, m.x2fm}), ({"Z", m.kmax, m.x3fm})}
                       Dim n = CInt(axis(1)) + 1
                       Assert.Equal($"{axis(0)}_COORDINATES {n} float", line())
                       Assert.Equal(CType(axis(2), Double()).Take(n).Select(Function(v) CSng(v)), bigEndianFloats(n))
                       pos += 4 * n
                       Assert.Equal("", line())
                   Next
                   Dim cells = m.imax * m.jmax * m.kmax
                   Assert.Equal($"CELL_DATA {cells}", line())
                   Dim declared = CInt(line().Split(" "c).Last())
                   Dim arrays As New Dictionary(Of String, Integer)
                   While pos < data.Length
                       Dim head = line().Split(" "c)
                       Assert.Equal({"1", CStr(cells)}, head.Skip(1).Take(2))
                       arrays.Add(head(0), pos)
                       pos += If(head(3) = "bit", (cells + 7) \ 8, 2 * cells)
                       Assert.Equal("", line())
                   End While
                   Assert.Equal(arrays.Count, declared)
                   Dim firstSolidByte = data(arrays("Solids"))
                   Assert.Equal(eresult.ResultElts(1, 1, 1).blnSolid, (firstSolidByte And &H80) <> 0)

                   main.ExportMuSESToolStripMenuItem.PerformClick()
                   Dim neu = Path.ChangeExtension(vtk, ".neu")
                   Dialogs.AnswerFileDialog(neu)
                   frmExportMuSES.ExportButton.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Dim counts = Program.ConsoleLines().Last()
                   Assert.Matches("^// [1-9][0-9]* Nodes\. [1-9][0-9]* Elements\.$", counts)
                   Assert.Equal(counts.Split(" "c).Where(Function(w) IsNumeric(w)), IO.File.ReadLines(neu).ElementAt(2).Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Skip(4).Take(2))
                   Assert.True(IO.File.Exists(Path.ChangeExtension(neu, Nothing) & "_Interface.dat"))
                   Assert.Contains(" 1       1       0       2", IO.File.ReadAllText(neu))

                   ' The interface rows of the flow mesh pieces give each face the conductivity and half cell width of its own direction.
                   Dim pieces = Path.ChangeExtension(neu, ".pieces.dat")
                   GlbMultiSys.Create_MuSES_Interface_File_withoutSubBry2(pieces)
                   Dim rows = IO.File.ReadLines(pieces).Skip(4).Select(Function(r) r.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)).ToList()
                   Dim mp = EMod.MeshProperties
                   Assert.Contains(rows, Function(r) Math.Abs(CInt(r(12))) = 2)
                   Assert.Contains(rows, Function(r) Math.Abs(CInt(r(12))) = 3)
                   For Each row In rows
                       Dim c = {CInt(row(9)), CInt(row(10)), CInt(row(11))}, axis = Math.Abs(CInt(row(12)))
                       Dim cond = {mp.DcMT1, mp.DcMT2, mp.DcMT3}(axis - 1)(c(0), c(1), c(2))
                       Dim half = {mp.DXM1, mp.DXM2, mp.DXM3}(axis - 1)(c(axis - 1)) / 2
                       Assert.Equal({Format(cond, "#.00000000e+00"), Format(half, "#.00000000e+00")}, {row(7), row(8)})
                   Next
                   ' The header counts only the rows written: a piece of no area is left out of both.
                   GlbProjectE.projE.MSData.lstElts(0).lstEFLmeshElts.Add(New GlbMultiSys.MultiSysData.EFloMeshElt With {.i = 1, .j = 1, .k = 1})
                   GlbMultiSys.Create_MuSES_Interface_File_withoutSubBry2(pieces)
                   Assert.Equal(IO.File.ReadLines(pieces).Count() - 4, CInt(IO.File.ReadLines(pieces).ElementAt(3)))
                   ' A maximum aspect ratio above 1 is long side over short side: 5 cuts a 10 by 1 cell once, in two. With
                   ' 1.2 or 0.9, a cell that a cut of one side would only turn the other way is left; none splits forever.
                   For Each c In {(5.0, 10.0, {0.0, 5, 10}), (1.2, 1.4, {0.0, 1.4}), (0.9, 1.6, {0.0, 1.6})}
                       Dim xs As New List(Of Double) From {0, c.Item2}, ys As New List(Of Double) From {0, 1}, passes = 0
                       Do While passes < 10 AndAlso GlbMultiSys.MuSESmesh(c.Item1, xs, ys)
                           passes += 1
                       Loop
                       Assert.Equal(c.Item3, xs)
                       Assert.Equal({0.0, 1}, ys)
                   Next
                   frmExportMuSES.AspectTextBox.Text = "5"
                   Dialogs.AnswerFileDialog(Path.ChangeExtension(vtk, ".ar5.neu"))
                   frmExportMuSES.ExportButton.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Matches("^// [1-9][0-9]* Nodes\. [1-9][0-9]* Elements\.$", Program.ConsoleLines().Last())
               End Sub)
    End Sub

    ''' <summary>The vtk_surfelts word writes every cell on the surface of the included blocks once (the board's
    ''' shell and the one-cell-thick chip), with its temperature, in i, j, k order.</summary>
    <Fact>
    Public Sub VtkSurfaceCellsWordWritesEachSurfaceCellOnce()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   main.ReadResults(ResultsTests.ModelWithResults("surface"))
                   Dim mark = Program.ConsoleLines().Count
                   Dim file = Path.ChangeExtension(EMod.FilePathAndName, ".surf.vtk")
                   Program.Cmd("vtk_surfelts(" & file & ")")
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Dim m = EMod.MeshProperties
                   Dim boardLayers = Enumerable.Range(1, m.kmax).Count(Function(k) m.x3fm(k) <= 0.01 + 0.0000001)
                   Dim chipCells = Enumerable.Range(1, m.imax).Sum(Function(i) Enumerable.Range(1, m.jmax).Count(Function(j) eresult.ResultElts(i, j, boardLayers + 1).BlockID = 2))
                   Dim count = m.imax * m.jmax * boardLayers - (m.imax - 2) * (m.jmax - 2) * (boardLayers - 2) + chipCells
                   Dim lines = IO.File.ReadAllLines(file)
                   Assert.Equal("POINTS " & count & " float", lines(4))
                   Assert.Equal("p 1 " & count & " float", lines(8))
                   Dim temps = lines(9).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                   Assert.Equal(count, temps.Length)
                   Assert.Equal("131", temps(0))
                   ' A second run, under a decimal-comma culture, writes the same file.
                   Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                   Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
                   Program.Cmd("vtk_surfelts(" & file & ")")
                   Threading.Thread.CurrentThread.CurrentCulture = culture
                   Assert.Equal(lines, IO.File.ReadAllLines(file))
               End Sub)
    End Sub

    ''' <summary>Save Image writes each 2D view as the next numbered JPEG beside the model, the size of the view;
    ''' the print3d word does the same for the 3D window.</summary>
    <Fact>
    Public Sub SaveImageWritesNumberedPicturesOfTheViews()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("pictures")
                   Program.Cmd("cuboid.create_cuboid(Board, Global, Aluminum, 0, 0, 0.1, 0, 0.05, 0, 0.01, False, False, , , , , True, False, 0, 0)")
                   Dim mark = Program.ConsoleLines().Count
                   main.SaveImageToolStripMenuItem.PerformClick()
                   main.SaveImageToolStripMenuItem.PerformClick()
                   Program.Cmd("print3d()")
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   For Each view In {("xy", frmDraw3d_xy.PicBox), ("xz", frmDraw3D_xz.PicBox), ("yz", frmDraw3D_yz.PicBox)}
                       For n = 1 To 2
                           Using picture = Image.FromFile(EMod.FilePathAndName & "_" & view.Item1 & "_" & n & ".jpg")
                               Assert.Equal(Imaging.ImageFormat.Jpeg.Guid, picture.RawFormat.Guid)
                               Assert.Equal(view.Item2.BackgroundImage.Size, picture.Size)
                           End Using
                       Next
                   Next
                   Assert.True(IO.File.Exists(EMod.FilePathAndName & "_3d_1.jpg"))
               End Sub)
    End Sub
End Class
