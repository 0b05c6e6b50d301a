Imports System.Drawing
Imports System.Globalization
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbFormDeclaration
Imports ElectroFlo.GlbResultsE

''' <summary>
''' Builds a two-block model and writes result files in the solver's text format, reads them through
''' the main window's ReadResults, and checks the shared eresult grid, the per-block bResult
''' summaries and the result panels. ModelWithResults makes the model, meshes it and writes the .vtr
''' and .log, so every test calls it (through ReadResults) before checking values. CellAt finds a
''' cell by its position in eresult's face arrays, so it only works after results are read. Each
''' test takes a console mark after setup and asserts that no error line is printed after it.
''' eresult and EMod are global state, so each test first replaces them by reading its own files.
''' </summary>
Public Class ResultsTests
    ''' <summary>
    ''' A model with two cuboids (Board under Chip), meshed automatically, and a result file of its mesh written as
    ''' the solver writes it: Temperature = 20 + i + 10 j + 100 k per cell, blockid 1 (Board), 2 (Chip) or 0 (air),
    ''' conductivities 200, 400 and 0.026, with a velocity (m/s along X) in the air cells, and the .log block table.
    ''' Returns the .vtr.
    ''' </summary>
    Friend Shared Function ModelWithResults(ByVal name As String, Optional ByVal velocity As Double = -1) As String
        ' NewModel closes any open model and gives each call a fresh folder, so repeated names
        ' never share files.
        Dim main = Program.Main()
        Dim file = Program.NewModel(name)
        Program.Cmd("cuboid.create_cuboid(Board, Global, Aluminum, 0, 0, 0.1, 0, 0.05, 0, 0.01, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                    "cuboid.create_cuboid(Chip, Global, Copper, 0, 0.04, 0.06, 0.02, 0.03, 0.01, 0.012, False, False, , , , , True, False, 0, 0)")
        ' The mesh is built through the Mesh panel with automatic sizing; EMod.MeshProperties is
        ' read only after CreateButton has run.
        main.MeshToolStripMenuItem.PerformClick()
        frmMsh.AutoCheckBox.Checked = True
        frmMsh.CreateButton.PerformClick()
        Dim m = EMod.MeshProperties
        Dim inv = CultureInfo.InvariantCulture
        ' Writes the n+1 face coordinates of an axis in round-trip format with the invariant
        ' culture, so the reader gets exactly the mesh's faces in any locale.
        Dim coords = Function(f As Double(), n As Integer) String.Join(" ", Enumerable.Range(0, n + 1).Select(Function(i) f(i).ToString("R", inv)))
        Dim temps As New List(Of String), ids As New List(Of String), cnds As New List(Of String), vels As New List(Of String)
        ' Loops k outermost and i innermost, so i varies fastest, as VTK cell data is ordered. For
        ' example, cell (2, 3, 4) gets 20 + 2 + 30 + 400 = 452, the value checked in the first
        ' test.
        For k = 1 To m.kmax
            For j = 1 To m.jmax
                For i = 1 To m.imax
                    temps.Add((20 + i + 10 * j + 100 * k).ToString(inv))
                    ' Cell i lies between faces i-1 and i, so its centre is the mean of those two
                    ' faces on each axis.
                    Dim x = (m.x1fm(i - 1) + m.x1fm(i)) / 2, y = (m.x2fm(j - 1) + m.x2fm(j)) / 2, z = (m.x3fm(k - 1) + m.x3fm(k)) / 2
                    Dim id = If(z < 0.01, 1, If(z < 0.012 AndAlso x > 0.04 AndAlso x < 0.06 AndAlso y > 0.02 AndAlso y < 0.03, 2, 0))
                    ids.Add(id.ToString())
                    cnds.Add(String.Join(" ", Enumerable.Repeat({"0.026", "200", "400"}(id), 3)))
                    vels.Add(If(id = 0, velocity.ToString(inv) & " 0 0", "0 0 0"))
                Next
            Next
        Next
        Dim vtr = Path.Combine(Path.GetDirectoryName(file), name & ".vtr")
        IO.File.WriteAllText(vtr,
            "<?xml version=""1.0""?>" & vbLf &
            "<VTKFile type=""RectilinearGrid"" version=""0.1"" byte_order=""LittleEndian"">" & vbLf &
            $"<RectilinearGrid WholeExtent=""0 {m.imax} 0 {m.jmax} 0 {m.kmax}""><Piece Extent=""0 {m.imax} 0 {m.jmax} 0 {m.kmax}"">" & vbLf &
            "<Coordinates>" & vbLf &
            $"<DataArray type=""Float64"" format=""ascii"">{coords(m.x1fm, m.imax)}</DataArray>" & vbLf &
            $"<DataArray type=""Float64"" format=""ascii"">{coords(m.x2fm, m.jmax)}</DataArray>" & vbLf &
            $"<DataArray type=""Float64"" format=""ascii"">{coords(m.x3fm, m.kmax)}</DataArray>" & vbLf &
            "</Coordinates><CellData>" & vbLf &
            $"<DataArray type=""Float32"" Name=""Temperature"" format=""ascii"">{String.Join(" ", temps)}</DataArray>" & vbLf &
            $"<DataArray type=""Int32"" Name=""blockid"" format=""ascii"">{String.Join(" ", ids)}</DataArray>" & vbLf &
            $"<DataArray type=""Float32"" Name=""Conductivity"" NumberOfComponents=""3"" format=""ascii"">{String.Join(" ", cnds)}</DataArray>" & vbLf &
            If(velocity < 0, "", $"<DataArray type=""Float32"" Name=""Velocity"" NumberOfComponents=""3"" format=""ascii"">{String.Join(" ", vels)}</DataArray>" & vbLf) &
            "</CellData></Piece></RectilinearGrid></VTKFile>" & vbLf)
        ' One row per block, in blockid order. The volumes match the geometry: Board 0.1 x 0.05 x
        ' 0.01 = 5e-5 and Chip 0.02 x 0.01 x 0.002 = 4e-7. The Chip row gives Tmax 700 and Power
        ' 2, which are asserted later.
        IO.File.WriteAllText(Path.ChangeExtension(vtr, ".log"),
            "Solver block summary" & vbLf &
            "      Tmin            Tmax            Tavg            Power           Volume" & vbLf &
            "--------------  --------------  --------------  --------------  --------------" & vbLf &
            "1.31000000E+02  6.29000000E+02  3.00000000E+02  0.00000000E+00  5.00000000E-05" & vbLf &
            "6.40000000E+02  7.00000000E+02  6.70000000E+02  2.00000000E+00  4.00000000E-07" & vbLf)
        Return vtr
    End Function

    ''' <summary>The cell of the result mesh whose centre is at (x, y, z).</summary>
    Private Function CellAt(ByVal x As Double, ByVal y As Double, ByVal z As Double) As Results.ElementResult
        ' Returns the first n with fm(n-1) <= v < fm(n), so a point exactly on a face belongs to
        ' the upper cell. First throws if v lies outside the grid.
        Dim find = Function(fm As Double(), v As Double) Enumerable.Range(1, fm.Length - 1).First(Function(n) fm(n - 1) <= v AndAlso v < fm(n))
        Return eresult.ResultElts(find(eresult.x1fm, x), find(eresult.x2fm, y), find(eresult.x3fm, z))
    End Function

    ''' <summary>A result file read through the main window fills the cell values, the block summaries of the .log
    ''' and opens the Results tab.</summary>
    <Fact>
    Public Sub ReadResultsFillsCellTemperaturesAndBlockSummaries()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim vtr = ModelWithResults("read")
                   Dim mark = Program.ConsoleLines().Count
                   ' The .log beside the .vtr is found from the .vtr path; the block-summary
                   ' asserts below depend on it.
                   main.ReadResults(vtr)
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Dim m = EMod.MeshProperties
                   Assert.Equal({m.imax, m.jmax, m.kmax}, {eresult.numXelts, eresult.numYelts, eresult.numZelts})
                   ' 452 is the value traced from the writer: i=2, j=3, k=4 gives 20 + 2 + 30 +
                   ' 400.
                   Assert.Equal(452.0F, eresult.T(2, 3, 4))
                   Assert.Equal(131.0F, eresult.Tmin)
                   ' The largest temperature is the last cell's, because each of i, j and k only
                   ' raises the value.
                   Assert.Equal(CSng(20 + m.imax + 10 * m.jmax + 100 * m.kmax), eresult.Tmax)
                   Dim chip = EMod.Solid_GetByName("Chip").Components.Values.Single()
                   ' The point (0.05, 0.025, 0.011) is inside the chip's footprint and its z band,
                   ' so its cell must map back to the Chip component.
                   Assert.Same(chip, CellAt(0.05, 0.025, 0.011).GetBlock())
                   ' 700 and 2 are the Chip row of the .log, not values computed from the cells.
                   Assert.Equal(700.0F, chip.bResult.Temp_Max)
                   Assert.Equal(2.0F, chip.bResult.Power)
                   Assert.Equal(131.0F, EMod.Solid_GetByName("Board").Components.Values.Single().bResult.Temp_Min)
                   Assert.Contains(TabFrmResults, main.TabControl.TabPages.Cast(Of TabPage))
                   Assert.True(main.PlanePlotToolStripMenuItem.Enabled)
                   ' A uniform temperature field (Tmax = Tmin) paints the solids in the first colour.
                   eresult.Tmax = eresult.Tmin
                   ' With a zero temperature range, getTempColor gives the first spectrum colour.
                   Assert.Equal(GlbDrawE.lstSpectrumEColors(0), eresult.getTempColor(eresult.Tmin))
               End Sub)
    End Sub

    ''' <summary>A numbered step of a transient run takes its time from the .transient.pvd and its block summaries
    ''' from that time's table in the .log, not the first one.</summary>
    <Fact>
    Public Sub ReadResultsOfATransientStepTakesThatTimesBlockTable()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim vtr = ModelWithResults("transient")
                   Dim dir = Path.GetDirectoryName(vtr)
                   Dim stepFile = Path.Combine(dir, "transient.2.vtr")
                   ' Renaming the file to transient.2.vtr makes the reader treat it as step 2 of a
                   ' transient run.
                   IO.File.Move(vtr, stepFile)
                   ' The .pvd maps step 2 to time 0.5, which picks the second TIME table in the
                   ' .log below.
                   IO.File.WriteAllLines(Path.Combine(dir, "transient.transient.pvd"), {"<?xml version=""1.0""?>", "<VTKFile type=""Collection"" version=""0.1"">", "<Collection>",
                       "<DataSet timestep=""0.25"" group="""" part=""0"" file=""transient.1.vtr""/>", "<DataSet timestep=""0.5"" group="""" part=""0"" file=""transient.2.vtr""/>", "</Collection>", "</VTKFile>"})
                   Dim header = {"      Tmin            Tmax            Tavg            Power           Volume", "----"}
                   ' This overwrites the single-table .log that ModelWithResults wrote under the
                   ' same name. The 0.25 table would give Chip Tmax 210 and Board Tavg 150; the
                   ' 0.5 table gives 410 and 350.
                   IO.File.WriteAllLines(Path.Combine(dir, "transient.log"), {"Solver log", " TIME = 0.25000E+00 Seconds"}.Concat(header).Concat({"1.0E+02  2.0E+02  1.5E+02  0.0E+00  5.0E-05", "1.1E+02  2.1E+02  1.6E+02  2.0E+00  4.0E-07",
                       " TIME = 0.50000E+00 Seconds"}).Concat(header).Concat({"3.0E+02  4.0E+02  3.5E+02  0.0E+00  5.0E-05", "3.1E+02  4.1E+02  3.6E+02  2.0E+00  4.0E-07", " END TIME REACHED"}))
                   Dim mark = Program.ConsoleLines().Count
                   main.ReadResults(stepFile)
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Equal(410.0F, EMod.Solid_GetByName("Chip").Components.Values.Single().bResult.Temp_Max)
                   Assert.Equal(350.0F, EMod.Solid_GetByName("Board").Components.Values.Single().bResult.Temp_Avg)
                   ' The cell data is unchanged, so the minimum still comes from cell (1,1,1): 20
                   ' + 1 + 10 + 100 = 131.
                   Assert.Equal(131.0F, eresult.Tmin)
               End Sub)
    End Sub

    ''' <summary>The Results tab moves a section plane to the coldest layer and paints its cells in the view.</summary>
    <Fact>
    Public Sub ResultsTabDrawsTheChosenSectionPlane()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   main.ReadResults(ModelWithResults("planes"))
                   Dim mark = Program.ConsoleLines().Count
                   main.PlanePlotToolStripMenuItem.PerformClick()
                   frmResults.ZRadioButton.Checked = True
                   ' Temperature rises by 100 per k layer, so the coldest Z layer is k = 1, which
                   ' the track bar should show.
                   frmResults.MinPlaneButton.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Equal(1, frmResults.PlaneTrackBar.Value)
                   Assert.Equal("Z = " & eresult.x3pm(1), frmResults.PlaneLabel.Text)
                   ' This cell sits in the bottom layer under the middle of the board, so it is
                   ' drawn in the plane just chosen.
                   Dim cell = CellAt(0.05, 0.025, 0.001)
                   Dim view = CType(frmDraw3d_xy.PicBox.BackgroundImage, Bitmap)
                   ' Maps the cell centre to view pixels with the same getXYx and getXYy used for
                   ' drawing, then compares that pixel with the cell's result colour.
                   Dim px = view.GetPixel(CInt(GlbDrawE.getXYx(cell.Xmid)), CInt(GlbDrawE.getXYy(cell.Ymid)))
                   Assert.Equal(eresult.getEltColor(cell).ToArgb(), px.ToArgb())
               End Sub)
    End Sub

    ''' <summary>The 3D Results tab and the results3d word draw blocks, solids and surface elements from the read
    ''' results; with the .log read, the blocks are drawn from their summaries, not by sampling.</summary>
    <Fact>
    Public Sub Results3DTabDrawsBlocksFromTheirSummaries()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   main.ReadResults(ModelWithResults("res3d"))
                   Dim mark = Program.ConsoleLines().Count
                   main.DPlotToolStripMenuItem.PerformClick()
                   frmResults3D.cboObjType.SelectedIndex = formResults3D.ObjTypeEnum.Solid
                   frmResults3D.cboResType.SelectedIndex = formResults3D.ResTypeEnum.TempAvg
                   frmResults3D.DrawButton.PerformClick()
                   ' Runs the same kind of drawing through the results3d console word, after the
                   ' tab's Draw button.
                   Program.Cmd("results3d(3, 0)")
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' This console message would mean the blocks fell back to sampling cells
                   ' instead of using the .log summaries.
                   Assert.DoesNotContain(Program.ConsoleLines().Skip(mark), Function(l) l.Contains("Block result values not loaded"))
               End Sub)
    End Sub

    ''' <summary>Planar, volumetric and box region statistics over the read results.</summary>
    <Fact>
    Public Sub RegionStatisticsOverThePlanesAndVolumes()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   main.ReadResults(ModelWithResults("region"))
                   Dim mark = Program.ConsoleLines().Count
                   main.PlanarRegionResultsToolStripMenuItem.PerformClick()
                   With frmPlanarResults.CtlPlane1
                       .cbodir.SelectedIndex = 0
                       ' An X-normal plane at x = 0.05 across the board's full y and z extent. Its
                       ' area is 0.05 x 0.01 = 0.0005, asserted below.
                       .X1TextBox.Text = "0.05" : .Y1TextBox.Text = "0" : .Y2TextBox.Text = "0.05" : .Z1TextBox.Text = "0" : .Z2TextBox.Text = "0.01"
                   End With
                   frmPlanarResults.btnCalculate.PerformClick()
                   Dim planar = frmPlanarResults.dgvRegionResults.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToDictionary(Function(r) CStr(r.Cells(0).Value), Function(r) CStr(r.Cells(1).Value))

                   main.VolumetricRegionResultsToolStripMenuItem.PerformClick()
                   With frmVolumetricResults.Ctl3DRegion1
                       ' The region covers exactly the board, so its solid volume equals the
                       ' board's 5e-5 and no fluid lies inside.
                       .X1TextBox.Text = "0" : .X2TextBox.Text = "0.1" : .Y1TextBox.Text = "0" : .Y2TextBox.Text = "0.05" : .Z1TextBox.Text = "0" : .Z2TextBox.Text = "0.01"
                   End With
                   frmVolumetricResults.btnCalculate.PerformClick()
                   Dim volumetric = frmVolumetricResults.dgvRegionResults.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToDictionary(Function(r) CStr(r.Cells(0).Value), Function(r) CStr(r.Cells(1).Value))

                   main.RegionResultToolStripMenuItem.PerformClick()
                   ' The box covers exactly the chip's extent.
                   frmRegionResult.X1TextBox.Text = "0.04" : frmRegionResult.X2TextBox.Text = "0.06"
                   frmRegionResult.Y1TextBox.Text = "0.02" : frmRegionResult.Y2TextBox.Text = "0.03"
                   frmRegionResult.Z1TextBox.Text = "0.01" : frmRegionResult.Z2TextBox.Text = "0.012"
                   frmRegionResult.CalculateButton.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' A 1 K step per cell along X through k = 200 W/mK over the board's 0.05 x 0.01 section.
                   Dim f = Enumerable.Range(1, eresult.numXelts - 1).OrderBy(Function(n) Math.Abs(eresult.x1fm(n) - 0.05)).First()
                   ' Fourier's law: the temperature steps 1 K per cell in i, and the centres of
                   ' cells f and f+1 are (x1fm(f+1) - x1fm(f-1)) / 2 apart. So the heat is 200 x
                   ' 0.0005 x 1 divided by that spacing, checked to 4 decimal places.
                   Assert.Equal(200 * 0.0005 * 2 / (eresult.x1fm(f + 1) - eresult.x1fm(f - 1)), CDbl(planar("Conduction Heat")), 4)
                   Assert.Equal("0.0005", planar("Solid Area"))
                   Assert.Equal({"131.00", "629.00", "5.00000e-05", "0"}, {volumetric("Min. Temperature"), volumetric("Max. Temperature"), volumetric("Solid Volume"), volumetric("Fluid Volume")})
                   ' The points are nudged just inside the chip's corners so CellAt returns its
                   ' first and last cells. Temperature grows with i, j and k, so these hold the
                   ' minimum and maximum.
                   Assert.Equal("Min. Temperature = " & CellAt(0.0401, 0.0201, 0.0101).Temp & " " & EMod.TemperatureUnit.Name, frmRegionResult.ResultsListBox.Items(0))
                   Assert.Equal("Max. Temperature = " & CellAt(0.0599, 0.0299, 0.0119).Temp & " " & EMod.TemperatureUnit.Name, frmRegionResult.ResultsListBox.Items(1))
               End Sub)
    End Sub

    ''' <summary>On planes through the air and the chip, the air cells count as fluid area only (the solid area is
    ''' the chip's section) and carry the air velocity times their area as flow.</summary>
    <Fact>
    Public Sub PlanarResultsSplitFluidAndSolidAreas()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   main.ReadResults(ModelWithResults("mixed", 2.0))
                   Dim mark = Program.ConsoleLines().Count
                   main.PlanarRegionResultsToolStripMenuItem.PerformClick()
                   ' Every plane spans z 0.01 to 0.012, the chip's layer. The position goes in
                   ' X1TextBox and the span's upper limit in Y2TextBox, whichever axis is chosen.
                   Dim calc = Function(axis As Integer, at As String, a2 As String)
                                  With frmPlanarResults.CtlPlane1
                                      .cbodir.SelectedIndex = axis
                                      .X1TextBox.Text = at : .Y1TextBox.Text = "0" : .Y2TextBox.Text = a2 : .Z1TextBox.Text = "0.01" : .Z2TextBox.Text = "0.012"
                                  End With
                                  frmPlanarResults.btnCalculate.PerformClick()
                                  Return frmPlanarResults.dgvRegionResults.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToDictionary(Function(r) CStr(r.Cells(0).Value), Function(r) CDbl(r.Cells(1).Value))
                              End Function
                   ' On the X-normal plane at x 0.05 over y 0..0.05, total area is 0.05 x 0.002 =
                   ' 0.0001. The chip's share is 0.01 x 0.002 = 0.00002, leaving 0.00008 of air
                   ' with 2 m/s flow through it.
                   Dim x = calc(0, "0.05", "0.05")
                   ' On the Y-normal plane over x 0..0.1, total area is 0.0002 and the chip's
                   ' share 0.00004. Flow is 0 because the X velocity runs parallel to this plane.
                   Dim y = calc(1, "0.025", "0.1")
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' Rounding to 9 places absorbs single-precision error in the grid values.
                   Assert.Equal({0.00008, 0.00002, 0.0001, 2 * 0.00008}, {x("Fluid Area"), x("Solid Area"), x("Total Area"), x("Flow Rate (Volumetric)")}.Select(Function(v) Math.Round(v, 9)))
                   Assert.Equal({0.00016, 0.00004, 0.0002, 0}, {y("Fluid Area"), y("Solid Area"), y("Total Area"), y("Flow Rate (Volumetric)")}.Select(Function(v) Math.Round(v, 9)))
                   ' The same plane over the stand-in solver's own results of the model (its conductivities, 20 degrees everywhere).
                   AnalysisTests.RunJob(main, "Run1")
                   main.ReadResults(Path.Combine(EMod.FilePath, "Run1", "mixed.vtr"))
                   main.PlanarRegionResultsToolStripMenuItem.PerformClick()
                   x = calc(0, "0.05", "0.05")
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' The plane still cuts the chip's 0.00002 section.
                   Assert.Equal({0.00002, 0}, {x("Solid Area"), x("Conduction Heat")}.Select(Function(v) Math.Round(v, 9)))
                   Assert.Equal(237.0F, CellAt(0.05, 0.025, 0.005).CndX)     ' the board's aluminium, not the 200 of the earlier file
               End Sub)
    End Sub

    ''' <summary>Limits set on the solids selected in the list view, then Draw Critical colours each block red or
    ''' yellow by its result maximum (Chip 700 over the critical 690, Board 629 over the warning 600).</summary>
    <Fact>
    Public Sub CriticalTemperaturesColourTheBlocks()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   main.ReadResults(ModelWithResults("critical"))
                   Dim mark = Program.ConsoleLines().Count
                   ' The list view reloads the model when it is activated, which Xvfb never does: a new one loads it.
                   frmListview.Close()
                   main.ListviewToolStripMenuItem.PerformClick()
                   ' Selects the first column of every row, so all listed solids get the limits.
                   frmListview.Table1.TableModel.Selections.SelectCells(0, 0, frmListview.Table1.TableModel.Rows.Count - 1, 0)
                   Dialogs.Answer(Of frmListViewSetCriticalTemp)(Sub(dlg)
                                                                    dlg.chkCritical.Checked = True : dlg.txtCritTemp.Text = "690"
                                                                    dlg.chkWarning.Checked = True : dlg.txtWarnTemp.Text = "600"
                                                                    dlg.btnApply.PerformClick()
                                                                End Sub)
                   frmListview.SetSolidCriticalTemperaturesToolStripMenuItem.PerformClick()
                   ' Colours come from each block's bResult Temp_Max read from the .log, compared
                   ' with the limits just set.
                   main.DrawCriticalTemperatureResultsToolStripMenuItem.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Equal(690.0F, EMod.Solid_GetByName("Chip").CritTemp)
                   Assert.Equal(Color.Red.ToArgb(), EMod.Solid_GetByName("Chip").Components.Values.Single().Color.ToArgb())
                   Assert.Equal(Color.Yellow.ToArgb(), EMod.Solid_GetByName("Board").Components.Values.Single().Color.ToArgb())
               End Sub)
    End Sub
End Class
