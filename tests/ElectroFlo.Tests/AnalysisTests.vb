Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbFormDeclaration

''' <summary>
''' Mesh and analysis jobs: key planes, the mesh, super elements, the model
''' switches and parameters, the input deck, the run through the solver stand-in, stopping a run,
''' multi-system runs and splitting a model.
''' </summary>
Public Class AnalysisTests

    ''' <summary>
    ''' A 100 x 50 x 10 mm aluminium board with a 2 W copper chip on top, a 1000 W/m2 heat flux on
    ''' one end of the board's top and its underside held at 25 degrees.
    ''' </summary>
    Private Shared Function BoardWithChip(ByVal name As String) As String
        ' NewModel's return value is the model's file path, and callers build every other path
        ' from it: the folder holds the run folders and split models, and ChangeExtension gives
        ' the .inp and .msh files.
        Dim file = Program.NewModel(name)
        ' The commands go in as one script, joined by CRLF. The chip's box (x 0.04–0.06, y
        ' 0.02–0.03, z 0.01–0.012) sits on the board's top face at z = 0.01. The sensor at (0.05,
        ' 0.025, 0.011) lies inside that box. The chip's volume, 0.02 × 0.01 × 0.002 = 4e-7 m3, is
        ' the figure the deck test divides the 2 W by.
        Program.Cmd("cuboid.create_cuboid(Board, Global, Aluminum, 0, 0, 0.1, 0, 0.05, 0, 0.01, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                    "cuboid.create_cuboid(Chip, Global, Copper, 0, 0.04, 0.06, 0.02, 0.03, 0.01, 0.012, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                    "heatedvolume.create_HeatedVolume(Q1, 0, 0, 0, 0, 0, 0, 0, Chip, 0, , True, 2, 0)" & vbCrLf &
                    "temperature.create_temperature(T1, 0, 0, 0, 0.1, 0.05, 0, 1, , 0, , True, 25, 2, 0, 1, 0, 0, )" & vbCrLf &
                    "heatflux.create_heatflux(HF1, 0, 0, 0.01, 0.02, 0.05, 0.01, 1, , 0, , True, 1000, 5)" & vbCrLf &
                    "sensor.create_sensor(0, S1, 0.05, 0.025, 0.011)")
        Return file
    End Function

    ''' <summary>Meshes the current model through the Create Mesh panel with automatic sizes.</summary>
    Private Shared Sub CreateMesh(ByVal main As MDI3D)
        ' frmMsh is used through its default instance, so its controls can be set after the menu
        ' click has opened the panel.
        main.MeshToolStripMenuItem.PerformClick()
        ' With automatic sizes no size box needs filling. The mesh test below clears this box and
        ' sets Dxlo, Dxhi, Dxmx and the grade by hand.
        frmMsh.AutoCheckBox.Checked = True
        frmMsh.CreateButton.PerformClick()
    End Sub

    ''' <summary>Lets the window messages run until done holds or the seconds pass.</summary>
    Private Shared Function WaitFor(ByVal done As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        ' The timeout is measured on the wall clock from this moment.
        Dim t0 = DateTime.Now
        ' done() is checked before any pumping, so a condition that already holds returns True at
        ' once.
        Do Until done()
            ' A timeout returns False instead of throwing, and callers wrap the call in
            ' Assert.True. With 60 seconds and a 50 ms sleep that is at most about 1200 polls.
            If (DateTime.Now - t0).TotalSeconds > seconds Then Return False
            ' The tests run their bodies on the UI thread, so the window messages that post the
            ' run's notices only get handled while this loop pumps them.
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Return True
    End Function

    ''' <summary>Runs the current model from the Analysis panel as the named job and waits for the run to complete.</summary>
    Friend Shared Sub RunJob(ByVal main As MDI3D, ByVal name As String)
        ' Only messages shown after this count are searched. A "Run Completed Successfully" left
        ' over from an earlier run cannot end the wait.
        Dim messages = Ui.Messages.Count
        main.RunAnalysisToolStripMenuItem.PerformClick()
        ' The job name also names the run folder beside the model file; the run test looks in
        ' <model folder>\Run1.
        frmAnalysis.NameTextBox.Text = name
        frmAnalysis.RunButton.PerformClick()
        ' If the notice never comes, the failure text lists every message shown since the click,
        ' so the test report shows what the application said instead.
        Assert.True(WaitFor(Function() Ui.Messages.Skip(messages).Any(Function(s) s.Contains("Run Completed Successfully")), 60), String.Join(vbLf, Ui.Messages.Skip(messages)))
    End Sub

    ''' <summary>
    ''' Key planes: a user key added from the panel joins the x key list, and merging with a 0.001
    ''' tolerance removes only the key pair closer than that.
    ''' </summary>
    <Fact>
    Public Sub KeyPlanesPanelAddsAUserKeyAndMergeKeyPlanesJoinsCloseKeys()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("keys")
                   ' The Chip ends at x = 0.06 and the Pin starts at x = 0.0605. That 0.0005 gap
                   ' is below the 0.001 tolerance used later, so these two planes are the ones
                   ' expected to merge. The x keys before merging are 0.04, 0.06, 0.0605 and 0.07.
                   Program.Cmd("cuboid.create_cuboid(Chip, Global, Copper, 0, 0.04, 0.06, 0, 0.01, 0, 0.01, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                               "cuboid.create_cuboid(Pin, Global, Copper, 0, 0.0605, 0.07, 0, 0.01, 0, 0.01, False, False, , , , , True, False, 0, 0)")
                   ' Console lines written before this count are ignored by ErrorsAfter(mark).
                   ' Every test below takes a mark like this before the step it checks.
                   Dim mark = Program.ConsoleLines().Count
                   main.KeyPlanesToolStripMenuItem.PerformClick()
                   frmNKey.XRadioButton.Checked = True
                   ' x = 0.05 lies between the Chip's two faces, so it is a new key and not a
                   ' duplicate of a solid face.
                   frmNKey.CoordTextBox.Text = "0.05"
                   frmNKey.ApplyButton.PerformClick()
                   Assert.Equal(1, EMod.UserKeys.Count)
                   ' The user key is held twice: in EMod.UserKeys, and as a key point at 0.05 that
                   ' carries that one user key.
                   Assert.Contains(EMod.MeshProperties.KeyPntsX, Function(k) k.XK = 0.05 AndAlso k.UserKeys.Count = 1)

                   main.MergeKeyPlanesToolStripMenuItem.PerformClick()
                   frmKeyOpt.ToleranceTextBox.Text = "0.001"
                   frmKeyOpt.MergeAllButton.PerformClick()
                   Dim xs = EMod.MeshProperties.KeyPntsX.Select(Function(k) k.XK).ToList()
                   Assert.Equal(4, xs.Count)          ' 0.04, 0.05 (user key), the merged 0.06/0.0605, 0.07
                   ' Zip pairs each key with the next one, so the 4 keys give 3 gaps. Every gap
                   ' must be at least 0.001, which also requires the list to be ascending, since a
                   ' negative gap fails.
                   Assert.True(xs.Zip(xs.Skip(1), Function(a, b) b - a).All(Function(d) d >= 0.001), String.Join(" ", xs))
                   ' The user key's neighbours, 0.04 and 0.06, are 0.01 away, far beyond the
                   ' tolerance, so merging must leave it in place.
                   Assert.Contains(0.05, xs)
                   Assert.Equal("", Program.ErrorsAfter(mark))
               End Sub)
    End Sub

    <Fact>
    Public Sub UserKeysDeletedByIndexAreTheKeysNamed()
        Ui.Run(Sub()
                   Program.Main()
                   Program.NewModel("ukeys")
                   ' Three x user keys at 0.01, 0.02 and 0.03, all inside the board's x range of 0
                   ' to 0.1 and away from its faces.
                   Program.Cmd("cuboid.create_cuboid(Board, Global, Aluminum, 0, 0, 0.1, 0, 0.05, 0, 0.01, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                               "uky.create_userkey(x, 0.01)" & vbCrLf & "uky.create_userkey(x, 0.02)" & vbCrLf & "uky.create_userkey(x, 0.03)")
                   Dim mark = Program.ConsoleLines().Count
                   ' Names are the keys' positions, 1-based: 1 and 3 are the keys at 0.01 and 0.03.
                   Program.Cmd("uky.delete_userkeys(1 3)")
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' Only the middle key, at 0.02, is left after deleting keys 1 and 3.
                   Assert.Equal({0.02}, EMod.UserKeys.Select(Function(u) u.ValNK).ToArray())
                   ' The board has no face at 0.01 or 0.03, so deleting the user keys must also
                   ' drop those planes from the key point list.
                   Assert.DoesNotContain(EMod.MeshProperties.KeyPntsX, Function(k) k.XK = 0.01 OrElse k.XK = 0.03)
               End Sub)
    End Sub

    ''' <summary>
    ''' Meshing with hand-set sizes: cell widths near key planes, growth away from them, every key
    ''' plane being a face, the summary line, drawing the mesh, and Dxhi applying on every block.
    ''' </summary>
    <Fact>
    Public Sub CreateMeshButtonMeshesTheModelBetweenItsKeyPlanesAndShowsIt()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   BoardWithChip("mesh")
                   Dim mark = Program.ConsoleLines().Count
                   main.MeshToolStripMenuItem.PerformClick()
                   ' Turning auto off makes the panel use the four size boxes below.
                   frmMsh.AutoCheckBox.Checked = False
                   ' Dxlo and Dxhi are both 0.002 here, so this first mesh cannot tell them apart;
                   ' the second mesh at the end sets them to different values.
                   frmMsh.DxloTextBox.Text = "0.002" : frmMsh.DxhiTextBox.Text = "0.002"
                   frmMsh.DxmxTextBox.Text = "0.005" : frmMsh.GradeTextBox.Text = "1.2"
                   frmMsh.CreateButton.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   With EMod.MeshProperties
                       ' A positive count in each direction shows a mesh exists in all three.
                       Assert.True(.imax > 0 AndAlso .jmax > 0 AndAlso .kmax > 0)
                       Assert.Equal(0.0, .x1fm(0), 6)
                       ' The x faces must span the board exactly, from 0 to 0.1, compared to 6
                       ' decimal places.
                       Assert.Equal(0.1, .x1fm(.imax), 6)
                       ' The top z face is the chip's top at 0.012, above the board's 0.01.
                       Assert.Equal(0.012, .x3fm(.kmax), 6)
                       ' Cells start at Dxlo on the outer key planes, grow away from them and stay
                       ' near Dxmx.
                       Assert.Equal(0.002, .x1fm(1) - .x1fm(0), 6)
                       ' The second cell is wider than the first, so widths grow away from the x =
                       ' 0 key plane.
                       Assert.True(.x1fm(2) - .x1fm(1) > 0.002)
                       ' x = 0.1 is also an outer key plane, so the last cell is 0.002 wide as
                       ' well.
                       Assert.Equal(0.002, .x1fm(.imax) - .x1fm(.imax - 1), 6)
                       ' Range(0, imax) gives i = 0..imax-1, so every cell is checked. The 0.0055
                       ' bound allows 10% over the Dxmx of 0.005.
                       Assert.True(Enumerable.Range(0, .imax).All(Function(i) .x1fm(i + 1) - .x1fm(i) < 0.0055))
                       ' Every key plane is a face of the mesh.
                       For Each k In .KeyPntsX
                           ' Take(imax + 1) limits the search to faces 0..imax. The 1e-6 tolerance
                           ' allows for computed face positions that differ slightly from the key
                           ' values.
                           Assert.Contains(.x1fm.Take(.imax + 1), Function(f) Math.Abs(f - k.XK) < 0.000001)
                       Next
                       ' The element count is imax × jmax × kmax, formatted with "n0" in the
                       ' current culture; 12000 becomes "12,000" where the group separator is a
                       ' comma.
                       Assert.Contains(Program.ConsoleLines(), Function(l) l.Contains("Mesh Created Successfully - " & (.imax * .jmax * .kmax).ToString("n0") & " elements"))
                   End With
                   Assert.True(main.MeshCheckBox.Enabled)
                   ' Creating the mesh also records the model in the drawn-mesh list.
                   Assert.Contains(EMod, GlbDrawE.MeshModelsDrawn)
                   ' The draw.AllMesh() command shows the mesh at once: with the mesh hidden, the
                   ' pixels around the first mesh line inside the board change when it is typed.
                   Dim strip = Function() String.Join(" ", Enumerable.Range(-1, 3).Select(Function(d) CType(frmDraw3d_xy.PicBox.BackgroundImage, System.Drawing.Bitmap).GetPixel(CInt(GlbDrawE.getXYx(EMod.MeshProperties.x1fm(1))) + d, CInt(GlbDrawE.getXYy(0.04))).ToArgb()))
                   ' Checking and then unchecking leaves the mesh hidden whatever state the box
                   ' started in.
                   main.MeshCheckBox.Checked = True
                   main.MeshCheckBox.Checked = False
                   Dim hidden = strip()
                   Program.Cmd("draw.AllMesh()")
                   ' Typing the command must redraw those pixels without any checkbox change.
                   Assert.NotEqual(hidden, strip())
                   ' Every block's faces take Dxhi, not only the last block's: the board's at x = 0, the chip's at x = 0.04.
                   frmMsh.DxloTextBox.Text = "0.004" : frmMsh.DxhiTextBox.Text = "0.001"
                   frmMsh.CreateButton.PerformClick()
                   Dim fm = EMod.MeshProperties.x1fm
                   For Each x In {0.0, 0.04}
                       ' FindIndex locates each face to within 1e-6. The cell to its right, fm(i +
                       ' 1) − fm(i), must then be Dxhi.
                       Dim i = Array.FindIndex(fm, Function(f) Math.Abs(f - x) < 0.000001)
                       Assert.Equal(0.001, fm(i + 1) - fm(i), 6)
                   Next
                   ' mark was not reset, so this covers both mesh creations and the draw command.
                   Assert.Equal("", Program.ErrorsAfter(mark))
               End Sub)
    End Sub

    ''' <summary>
    ''' Super elements: a call before any mesh must not leave its file locked, and after meshing the
    ''' file read back must cover the board's cells with aluminium and keep copper within the chip.
    ''' </summary>
    <Fact>
    Public Sub SuperElementsFromMeshToolBoxAreReadBackPerMaterial()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim dir = Path.GetDirectoryName(BoardWithChip("selt"))
                   ' getsuperelements writes its files in the working folder.
                   Directory.SetCurrentDirectory(dir)
                   ' Before a mesh it fails, and leaves its file closed for the next call.
                   Dim mark = Program.ConsoleLines().Count
                   ' The error text from these two unmeshed calls is allowed; only a sharing
                   ' violation on the second call fails the test.
                   Program.Cmd("getsuperelements()" & vbCrLf & "getsuperelements()")
                   Assert.DoesNotContain("Sharing violation", Program.ErrorsAfter(mark))
                   CreateMesh(main)
                   ' The mark is taken again so the expected failures above are not counted
                   ' against the meshed run.
                   mark = Program.ConsoleLines().Count
                   Program.Cmd("getsuperelements()")
                   ' The file name is built from the model name, "selt", between a fixed prefix
                   ' and suffix.
                   Dim selt = Path.Combine(dir, "mesh_mat_file_selt_SElt.txt")
                   Assert.True(File.Exists(selt), "MeshToolBox wrote no super elements")
                   ' The path is passed bare inside the parentheses, without quotes.
                   Program.Cmd("readsupermesh(" & selt & ")")
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Dim aluminium = EMod.Materials_Model.First(Function(mt) mt.Name = "Aluminum").getInputFileMatID
                   Dim copper = EMod.Materials_Model.First(Function(mt) mt.Name = "Copper").getInputFileMatID
                   ' Every cell of the board and the chip lies in one super element of its material.
                   Dim cells = Function(id As Integer) GlbMsh.dicMatSuperElts(id).Sum(Function(s) (s.Xelt2 - s.Xelt1 + 1) * (s.Yelt2 - s.Yelt1 + 1) * (s.Zelt2 - s.Zelt1 + 1))
                   Dim m = EMod.MeshProperties
                   ' kBoard counts the z layers whose top face is at or below the board's top of
                   ' 0.01, with a 1e-6 slack for rounding.
                   Dim kBoard = Enumerable.Range(0, m.kmax).Count(Function(k) m.x3fm(k + 1) <= 0.01 + 0.000001)
                   ' The aluminium total must equal every i and j cell across those board layers.
                   Assert.Equal(m.imax * m.jmax * kBoard, cells(aluminium))
                   ' Each copper element must lie within the chip's x range, 0.04 to 0.06, and
                   ' above the board's top.
                   Assert.True(GlbMsh.dicMatSuperElts(copper).All(Function(s) s.X1 >= 0.04 - 0.000001 AndAlso s.X2 <= 0.06 + 0.000001 AndAlso s.Z1 >= 0.01 - 0.000001))
               End Sub)
    End Sub

    ''' <summary>
    ''' Model switches: set first from the Model Parameters panel, then changed again through
    ''' model.modify_* script commands.
    ''' </summary>
    <Fact>
    Public Sub ModelPanelAndFlagWordsSetTheModelSwitches()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("switches")
                   Dim mark = Program.ConsoleLines().Count
                   main.ModelParametersToolStripMenuItem.PerformClick()
                   frmIni.TransientCheckBox.Checked = True
                   frmIni.ElectricalCheckBox.Checked = True
                   frmIni.TempTextBox.Text = "35"
                   frmIni.ApplyButton.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' The panel wrote straight into EMod.ModelVars, and the script commands below
                   ' change the same object.
                   With EMod.ModelVars
                       Assert.True(.swTransient)
                       Assert.True(.swElect)
                       Assert.Equal(35.0F, .Temp)
                       ' Turning on the electrical switch also enables the electric connection
                       ' menu.
                       Assert.True(main.ElectricConnectionToolStripMenuItem.Enabled)
                       Program.Cmd("model.modify_transient_flag(False)" & vbCrLf & "model.modify_turbulent_flag(True)" & vbCrLf &
                                   "model.modify_gravity_direction(+x)" & vbCrLf & "model.modify_radiation_flag(True)" & vbCrLf &
                                   "model.modify_cfd_flag(True)" & vbCrLf & "model.modify_initial_temperature(40)" & vbCrLf &
                                   "model.modify_model_radiation_tol(0.01, 500)")
                       Assert.Equal("", Program.ErrorsAfter(mark))
                       Assert.False(.swTransient)
                       Assert.True(.swTurb AndAlso .swRad AndAlso .SwCFD)
                       ' "+x" gives the unit gravity vector (1, 0, 0).
                       Assert.Equal({1.0F, 0.0F, 0.0F}, {.grav_x, .grav_y, .grav_z})
                       Assert.Equal(40.0F, .Temp)
                       ' The second argument of the radiation tolerance command, 500, is stored as
                       ' EMod.RadMax.
                       Assert.Equal(500.0F, EMod.RadMax)
                   End With
               End Sub)
    End Sub

    ''' <summary>
    ''' Each parameter panel writes its values into the model when Apply is clicked; the transient
    ''' panel refuses an end time its intervals do not reach.
    ''' </summary>
    <Fact>
    Public Sub ParameterPanelsStoreSolverSolutionTransientTurbulenceAndOutputSettings()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("params")
                   Dim mark = Program.ConsoleLines().Count
                   main.SolverParametersToolStripMenuItem.PerformClick()
                   ' The MaxOver box feeds SolverVars.Max_Iteration.
                   frmSolverParam.MaxOverTextBox.Text = "250"
                   frmSolverParam.TemperatureTextBox.Text = "0.0001"
                   frmSolverParam.ThermalRelaxationTextBox.Text = "0.8"
                   frmSolverParam.ApplyButton.PerformClick()
                   Assert.Equal(250, EMod.SolverVars.Max_Iteration)
                   Assert.Equal(0.0001F, EMod.SolverVars.Temperature_Tolerance)
                   Assert.Equal(0.8, EMod.SolverVars.Thermal_Relaxation, 6)

                   main.SolutionParametersToolStripMenuItem.PerformClick()
                   ' Choosing full CFD also clears the frozen switch and turns on velocity output,
                   ' as the next asserts check.
                   frmSoluParam.FullCFDRadioButton.Checked = True
                   frmSoluParam.ApplyButton.PerformClick()
                   Assert.True(EMod.ModelVars.SwCFD AndAlso Not EMod.ModelVars.SwFrozen)
                   Assert.True(EMod.OutputVars.Velocity)

                   main.TransientParametersToolStripMenuItem.PerformClick()
                   frmTransParam.TimeStartTextBox.Text = "0"
                   frmTransParam.TimeEndTextBox.Text = "60"
                   frmTransParam.setNumRows(2)
                   ' Each row is start, end and a step count. The first interval, 0 to 10 in 10
                   ' steps, gives Dt = (10 − 0) / 10 = 1.
                   frmTransParam.setCell(2, 1, "0") : frmTransParam.setCell(2, 2, "10") : frmTransParam.setCell(2, 3, "10")
                   ' The second interval, 10 to 60 in 25 steps, gives Dt = (60 − 10) / 25 = 2. Its
                   ' end of 60 matches the End Time box.
                   frmTransParam.setCell(3, 1, "10") : frmTransParam.setCell(3, 2, "60") : frmTransParam.setCell(3, 3, "25")
                   frmTransParam.ApplyButton.PerformClick()
                   Assert.Equal(60.0, EMod.time_end)
                   Assert.Equal({1.0, 2.0}, EMod.lstTransPrmIvls.Select(Function(t) t.Dt).ToArray())
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' An end time the intervals do not reach is refused before the model changes.
                   frmTransParam.TimeEndTextBox.Text = "70"
                   frmTransParam.ApplyButton.PerformClick()
                   ' Because the refusal comes before any change, time_end still holds the 60 from
                   ' the last good Apply.
                   Assert.Equal(60.0, EMod.time_end)
                   Assert.Contains("does not equal set End Time", Program.ErrorsAfter(mark))
                   ' The mark is taken again so the expected refusal does not fail the checks
                   ' below.
                   mark = Program.ConsoleLines().Count

                   main.TurbulenceParametersToolStripMenuItem.PerformClick()
                   frmTrbPar.CmuTextBox.Text = "0.1"
                   frmTrbPar.IterationsTextBox.Text = "77"
                   frmTrbPar.ApplyButton.PerformClick()
                   ' Cmu is compared as a Single, 0.1F.
                   Assert.Equal(0.1F, EMod.TurbVars.Cmu)
                   Assert.Equal(77, EMod.TurbVars.Max_Iterations)

                   main.OutputParametersToolStripMenuItem.PerformClick()
                   frmOutputParam.PressCheckBox.Checked = False
                   frmOutputParam.PowerCheckBox.Checked = False
                   frmOutputParam.ApplyButton.PerformClick()
                   Assert.False(EMod.OutputVars.Pressure)
                   Assert.False(EMod.OutputVars.Power)
                   ' Temperature output was not touched on the panel, so it stays on.
                   Assert.True(EMod.OutputVars.Temperature)
                   Assert.Equal("", Program.ErrorsAfter(mark))
               End Sub)
    End Sub

    ''' <summary>
    ''' The input deck: the Create Input button must write a complete .inp, with mesh sizes, block
    ''' and boundary counts and SI values matching the board-and-chip model, plus a .msh file.
    ''' </summary>
    <Fact>
    Public Sub CreateInputDeckWritesEverySectionWithTheModelsCounts()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = BoardWithChip("deck")
                   CreateMesh(main)
                   Dim mark = Program.ConsoleLines().Count
                   ' Only messages shown after this count are compared, so the check at the end of
                   ' this step sees exactly the notice.
                   Dim messages = Ui.Messages.Count
                   main.RunAnalysisToolStripMenuItem.PerformClick()
                   frmAnalysis.AdvancedCheckBox.Checked = True
                   frmAnalysis.CreateInputButton.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' The deck is written beside the model file with the .inp extension.
                   Dim inp = Path.ChangeExtension(file, ".inp")
                   ' No warning (e.g. about the space left on the drive) comes before the notice.
                   Assert.Equal({"ElectroFlo: Input File Created successfully to: " & inp}, Ui.Messages.Skip(messages).ToArray())
                   Assert.True(IO.File.Exists(inp))
                   Dim lines = IO.File.ReadAllLines(inp)
                   ' count finds the first line starting with a section header and reads the
                   ' integer three lines below it.
                   Dim count = Function(header As String) CInt(lines(Array.FindIndex(lines, Function(l) l.StartsWith(header)) + 3).Trim())
                   Assert.StartsWith("2018.0", lines(2))
                   ' The End of File marker as the last line shows the deck was written to its
                   ' end.
                   Assert.StartsWith("==========================  End of File", lines.Last())
                   ' Array Max Vals: the mesh; Meshing Parameters repeat it with one width per cell.
                   Dim m = EMod.MeshProperties
                   ' Three numbers three lines below the Array Max Vals header are imax, jmax and
                   ' kmax.
                   Dim sizes = lines(Array.FindIndex(lines, Function(l) l.StartsWith("<< Array Max Vals")) + 3).Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) CInt(s)).ToArray()
                   Assert.Equal({m.imax, m.jmax, m.kmax}, sizes)
                   Assert.Equal(m.imax, CInt(lines(Array.FindIndex(lines, Function(l) l.Trim() = "[imax]") + 1).Trim()))
                   ' Two blocks: the board and the chip.
                   Assert.Equal(2, CInt(lines(Array.FindIndex(lines, Function(l) l.StartsWith("<< Block Parameters")) + 2).Trim()))
                   ' BoardWithChip creates one temperature, one heat flux, one heated volume and
                   ' one sensor, and no point source.
                   Assert.Equal(1, count("<< Temperature/Voltage"))
                   Assert.Equal(1, count("<< Heat Flux/Current"))
                   Assert.Equal(1, count("<< Heated Volume"))
                   Assert.Equal(1, count("<< Sensor Points"))
                   Assert.Equal(0, count("<< Point Source"))
                   ' The rows carry the model's values in SI: 25 degrees, 1000 W/m2, 2 W over the chip.
                   Assert.Contains(lines, Function(l) l.StartsWith("2.50000000e+01") AndAlso l.EndsWith("T1"))
                   Assert.Contains(lines, Function(l) l.StartsWith("1.00000000e+03") AndAlso l.EndsWith("HF1"))
                   Dim hv = lines(Array.FindIndex(lines, Function(l) l.Contains("VolumetricHeat")) + 2).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                   ' The heated volume row's fourth field is a power density: 2 W / (0.02 × 0.01 ×
                   ' 0.002 m3) = 2 / 4e-7 = 5,000,000 W/m3, compared to 0 decimal places and
                   ' parsed in the invariant culture.
                   Assert.Equal(2.0 / (0.02 * 0.01 * 0.002), Double.Parse(hv(3), Globalization.CultureInfo.InvariantCulture), 0)
                   Assert.True(IO.File.Exists(Path.ChangeExtension(file, ".msh")))
               End Sub)
    End Sub

    ''' <summary>
    ''' A film temperature on a solid: the deck must hold a node row for T3 and a link row tying
    ''' that node to the chip's box.
    ''' </summary>
    <Fact>
    Public Sub FilmTemperatureOnASolidIsLinkedToTheSolidsBoxInTheDeck()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = Program.NewModel("film")
                   ' A temperature with a film coefficient (CondSW 1) on the whole Chip solid.
                   Program.Cmd("cuboid.create_cuboid(Board, Global, Aluminum, 0, 0, 0.1, 0, 0.05, 0, 0.01, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                               "cuboid.create_cuboid(Chip, Global, Copper, 0, 0.04, 0.06, 0.02, 0.03, 0.01, 0.012, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                               "temperature.create_temperature(T3, 0, 0, 0, 0, 0, 0, 0, Chip, 0, , True, 40, , 1, 2, 0, 5, )")
                   CreateMesh(main)
                   main.RunAnalysisToolStripMenuItem.PerformClick()
                   frmAnalysis.AdvancedCheckBox.Checked = True
                   frmAnalysis.CreateInputButton.PerformClick()
                   ' The lines are split on tabs below, so values keep the form the deck writes
                   ' them in.
                   Dim lines = IO.File.ReadAllLines(Path.ChangeExtension(file, ".inp"))
                   ' The node row is the one line whose name ends in quotes. Fields 3 and 4 hold
                   ' the 40 degree value and the 1.
                   Dim node = lines.Single(Function(l) l.EndsWith("""Temp-T3""")).Split(ControlChars.Tab)
                   Assert.Equal({"40", "1"}, {node(3), node(4)})
                   ' No Cond SWVar Type1 ID1 Flg1 X1L Y1L Z1L X1R Y1R Z1R Type2 ID2 ...: a region (3) on the chip's box, to node 1.
                   Dim link = lines.Single(Function(l) l.EndsWith("Temp-T3") AndAlso Not l.Contains("""")).Split(ControlChars.Tab)
                   Dim box = link.Skip(6).Take(6).Select(Function(v) Double.Parse(v, Globalization.CultureInfo.InvariantCulture)).ToArray()
                   ' Cond is 5, the film coefficient given in the command, and Type1 is 3, a
                   ' region.
                   Assert.Equal({"5", "3"}, {link(1), link(3)})
                   ' The box is the chip's two corners, (0.04, 0.02, 0.01) and (0.06, 0.03,
                   ' 0.012).
                   Assert.Equal({0.04, 0.02, 0.01, 0.06, 0.03, 0.012}, box)
                   Assert.Equal({"1", "1"}, {link(12), link(13)})
               End Sub)
    End Sub

    ''' <summary>
    ''' A full run: the job folder's files, the status panel read from the log, results read back
    ''' per block and as a field, and a second run that starts exactly one solver process.
    ''' </summary>
    <Fact>
    Public Sub RunStartsTheSolverInTheRunFolderAndReadsItsTemperaturesBack()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = BoardWithChip("run")
                   ' P1 adds another 2 W on the chip. T2 covers the board's y = 0.05 face, x 0 to
                   ' 0.1 and z 0 to 0.01, at 30 degrees.
                   Program.Cmd("pointsource.create_PointSource(P1, 0, 0, 0, 0, [Chip.0], 0, , True, 2, 0, )" & vbCrLf &
                               "temperature.create_temperature(T2, 0, 0.05, 0, 0.1, 0.05, 0.01, 1, , 0, , True, 30, 4, 0, 1, 0, 0, )")
                   CreateMesh(main)
                   Dim mark = Program.ConsoleLines().Count
                   RunJob(main, "Run1")
                   Dim run = Path.Combine(Path.GetDirectoryName(file), "Run1")
                   ' The run folder's files are named "run", after the model, and not after the
                   ' job.
                   For Each f In {"run.inp", "run.eflo", "run.3d.log", "run.log", "run.vtr"}
                       Assert.True(IO.File.Exists(Path.Combine(run, f)), f)
                   Next
                   Assert.False(IO.File.Exists(Path.Combine(run, "Error.log")))
                   ' The run status panel reads the last row of the .3d.log.
                   Dim last = IO.File.ReadAllLines(Path.Combine(run, "run.3d.log")).Last().Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                   ' The panel is read again by hand so the labels reflect the finished log.
                   frmAnalysis.CtlRunStatus1.ReadAndUpdateData()
                   Assert.Equal(last(0), frmAnalysis.CtlRunStatus1.lblIteration.Text)
                   ' The third field of the last log row is the value shown in grid cell (1, 0).
                   Assert.Equal(Single.Parse(last(2), Globalization.CultureInfo.InvariantCulture), CSng(frmAnalysis.CtlRunStatus1.DataGridView1.Item(1, 0).Value))
                   ' Answering Yes to "read results?".
                   main.ReadResults(Path.Combine(run, "run.vtr"))
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Dim res = GlbResultsE.eresult
                   Assert.True(res.ResultsRead AndAlso res.BlockValuesRead)
                   Dim chip = EMod.Blk_Ordered.First(Function(b) b.Solid.Name = "Chip").bResult
                   Dim board = EMod.Blk_Ordered.First(Function(b) b.Solid.Name = "Board").bResult
                   ' The stand-in's block table, in deck order: Board, then Chip.
                   Dim table = IO.File.ReadAllLines(Path.Combine(run, "run.log")).Skip(3).Select(Function(l) l.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) Single.Parse(s, Globalization.CultureInfo.InvariantCulture)).ToArray()).ToArray()
                   ' Column 2 of the chip's row is its average temperature, and column 1 of the
                   ' board's row is its maximum.
                   Assert.Equal(table(1)(2), chip.Temp_Avg)
                   Assert.Equal(table(0)(1), board.Temp_Max)
                   ' The 2 W heated volume and the 2 W point source.
                   Assert.Equal(4.0, chip.Power, 3)
                   ' The heated chip is hotter than the 20 degree ambient, and the field read holds it.
                   Assert.True(chip.Temp_Min > 20.0F, "chip " & chip.Temp_Min)
                   ' The field maximum must reach the chip's maximum, within 0.001, and no cell
                   ' may fall below the 20 degree ambient.
                   Assert.True(res.Tmax >= chip.Temp_Max - 0.001F AndAlso res.Tmin >= 20.0F - 0.001F)
                   ' The 30 degree plane on the board's y = 0.05 side, the mesh's outer face, holds the cells along it.
                   Dim k = Enumerable.Range(1, res.numZelts).First(Function(n) res.x3fm(n) > 0.005)
                   ' i = 1 and j = numYelts pick the cell at the x = 0 end of the last y row, next
                   ' to the y = 0.05 face that T2 holds at 30.
                   Assert.Equal(30.0F, res.T(1, res.numYelts, k))
                   ' Run2 has no deck yet: answering Yes to "create the input file and run?" starts the solver once.
                   Dim shown = Ui.Messages.Count
                   main.RunAnalysisToolStripMenuItem.PerformClick()
                   frmAnalysis.NameTextBox.Text = "Run2"
                   ' With Recreate unchecked and no deck yet, the run asks whether to create the
                   ' input file, which the handler below answers.
                   frmAnalysis.RecreateInputCheckBox.Checked = False
                   ' The handler clicks the Yes button of the next MessageBoxForm. "&" is removed
                   ' from button texts because it marks an access key.
                   Dialogs.Answer(Of Form)(Sub(d) d.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick(), Function(d) d.GetType().Name = "MessageBoxForm")
                   frmAnalysis.RunButton.PerformClick()
                   ' The solver processes of this run, while they run.
                   Dim solvers = 0
                   ' Scanning /proc for process folders only works on Linux.
                   For Each p In Directory.GetDirectories("/proc")
                       ' A process can exit between the folder listing and this read, and some
                       ' /proc folders are not processes, so such IOExceptions are skipped.
                       Try
                           ' cmdline separates arguments with NUL characters, and Contains still
                           ' finds each word across them.
                           Dim c = IO.File.ReadAllText(Path.Combine(p, "cmdline"))
                           ' A match needs the solver's executable name, this model's folder name
                           ' and the job name, so solvers from other tests are not counted.
                           If c.Contains("tes28slv01") AndAlso c.Contains(Path.GetFileName(Path.GetDirectoryName(file))) AndAlso c.Contains("Run2") Then solvers += 1
                       Catch ex As IOException
                       End Try
                   Next
                   ' Exactly one solver shows that answering Yes started the run once and not
                   ' twice.
                   Assert.Equal(1, solvers)
                   Assert.True(WaitFor(Function() Ui.Messages.Skip(shown).Any(Function(s) s.Contains("Run Completed Successfully")), 60), String.Join(vbLf, Ui.Messages.Skip(shown)))
                   ' The checkbox is put back for later uses of the panel.
                   frmAnalysis.RecreateInputCheckBox.Checked = True
               End Sub)
    End Sub

    ''' <summary>
    ''' Stopping a run: Quit from the Modify Run panel must end the job with results written, not
    ''' with an error.
    ''' </summary>
    <Fact>
    Public Sub QuitFromModifyRunStopsTheRunningJobWithResults()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = BoardWithChip("quit")
                   CreateMesh(main)
                   Dim mark = Program.ConsoleLines().Count
                   Dim messages = Ui.Messages.Count
                   Dim run = Path.Combine(Path.GetDirectoryName(file), "Run1")
                   main.ModifyRunToolStripMenuItem.PerformClick()
                   main.RunAnalysisToolStripMenuItem.PerformClick()
                   frmAnalysis.NameTextBox.Text = "Run1"
                   frmAnalysis.RunButton.PerformClick()
                   ' The job is submitted and starts sweeping; Quit reaches it long before it converges.
                   main.ModifyRunToolStripMenuItem.PerformClick()
                   ' The Modify Run panel addresses the job by its folder.
                   frmAnalysisMod.JobLocTextBox.Text = run
                   frmAnalysisMod.QuitButton.PerformClick()
                   ' A quit run still ends with the completion notice.
                   Assert.True(WaitFor(Function() Ui.Messages.Skip(messages).Any(Function(s) s.Contains("Run Completed Successfully")), 60))
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' The detail log records that the solver found quit.dat, which shows the stop
                   ' came through that file.
                   Assert.Contains("(quit.dat found)", IO.File.ReadAllText(Path.Combine(run, "quit.3detail.log")))
                   ' The results file is written even though the run stopped early.
                   Assert.True(IO.File.Exists(Path.Combine(run, "quit.vtr")))
               End Sub)
    End Sub

    ''' <summary>
    ''' Splitting a model: a box around the chip becomes a child model, and the current model keeps
    ''' the rest under the parent's name.
    ''' </summary>
    <Fact>
    Public Sub SplitModelMakesAChildModelOfTheRegionBesideTheParent()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = BoardWithChip("split")
                   Dim dir = Path.GetDirectoryName(file)
                   Dim mark = Program.ConsoleLines().Count
                   main.SplitModToolStripMenuItem.PerformClick()
                   frmSplitModel.ParentTextBox.Text = Path.Combine(dir, "outer.eflo")
                   frmSplitModel.ChildTextBox.Text = Path.Combine(dir, "inner.eflo")
                   ' The split box, x 0.03–0.07, y 0.01–0.04, z 0–0.012, contains the whole chip.
                   frmSplitModel.X1TextBox.Text = "0.03" : frmSplitModel.X2TextBox.Text = "0.07"
                   frmSplitModel.Y1TextBox.Text = "0.01" : frmSplitModel.Y2TextBox.Text = "0.04"
                   frmSplitModel.Z1TextBox.Text = "0" : frmSplitModel.Z2TextBox.Text = "0.012"
                   frmSplitModel.NoAirRadioButton.Checked = True
                   frmSplitModel.SplitButton.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' Splitting leaves two models open: the parent and the child.
                   Assert.Equal(2, GlbModels.Count)
                   Dim child = GlbModels.First(Function(md) md.Name = "inner")
                   ' The current model is now the parent, renamed to "outer".
                   Assert.Equal("outer", EMod.Name)
                   Assert.Contains(child.Solids, Function(sol) sol.Name = "Chip")
                   Assert.DoesNotContain(EMod.Solids, Function(sol) sol.Name = "Chip")
                   ' The child's x key planes must lie inside the split box's x range, within
                   ' 1e-6.
                   Assert.True(child.FirstXkeyVal >= 0.03 - 0.000001 AndAlso child.LastXkeyVal <= 0.07 + 0.000001)
               End Sub)
    End Sub

    ''' <summary>
    ''' The split command as written to the console must reproduce the same split when run again on
    ''' a fresh copy of the model.
    ''' </summary>
    <Fact>
    Public Sub SplitModelAsLoggedReplaysTheSameSplit()
        Ui.Run(Sub()
                   Program.Main()
                   Dim dir = Path.GetDirectoryName(BoardWithChip("resplit"))
                   Program.Cmd("model.split_model(" & Path.Combine(dir, "outer.eflo") & ", " & Path.Combine(dir, "inner.eflo") & ", 0.03, 0.01, 0, 0.07, 0.04, 0.012, 2)")
                   ' The last console line starting with the command is the one the split logged.
                   Dim logged = Program.ConsoleLines().Last(Function(l) l.StartsWith("model.split_model("))
                   ' A session file replays the logged line on the model as it was before the split.
                   BoardWithChip("resplit")
                   Dim mark = Program.ConsoleLines().Count
                   Program.Cmd(logged)
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' The parent comes first in GlbModels and the child second.
                   Assert.Equal({"outer", "inner"}, GlbModels.Select(Function(md) md.Name).ToArray())
                   Assert.Contains(GlbModels(1).Solids, Function(sol) sol.Name = "Chip")
               End Sub)
    End Sub

    ''' <summary>
    ''' With air and solid split, one run must solve both linked models and leave the first model
    ''' current.
    ''' </summary>
    <Fact>
    Public Sub RunSplittingAirAndSolidSolvesBothLinkedModels()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = BoardWithChip("airsolid")
                   CreateMesh(main)
                   main.SolutionParametersToolStripMenuItem.PerformClick()
                   frmSoluParam.FullCFDRadioButton.Checked = True
                   ' This switch needs full CFD, which is set just before it.
                   frmSoluParam.chkSplitAirSolid.Checked = True
                   frmSoluParam.ApplyButton.PerformClick()
                   Dim mark = Program.ConsoleLines().Count
                   Dim messages = Ui.Messages.Count
                   Dim run = Path.Combine(Path.GetDirectoryName(file), "Run1")
                   ' RunJob waits for the run's notice too, so that it does not come up in a later test.
                   RunJob(main, "Run1")
                   ' Both result files are awaited, the solid model's and the "_Air" one, in case
                   ' one is written after the notice.
                   Assert.True(WaitFor(Function() IO.File.Exists(Path.Combine(run, "airsolid.vtr")) AndAlso IO.File.Exists(Path.Combine(run, "airsolid_Air.vtr")), 60),
                               String.Join(vbLf, Ui.Messages.Skip(messages)))
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' The interface files link the air model (system 1) to the solid model (system 2).
                   Assert.Equal({" 1", " 1 1 2"}, IO.File.ReadAllLines(Path.Combine(run, "Interface.dat")).Take(2).ToArray())
                   Assert.True(IO.File.Exists(Path.Combine(run, "MSStatGroup_1.dat")))
                   ' Running the linked models must leave the first model as the current one.
                   Assert.Same(GlbModels(0), EMod)
               End Sub)
    End Sub

    ''' <summary>
    ''' Multi-system: the model tree nests the split child under its parent, the interface and both
    ''' runs work, and a child moved off the parent's grid is refused.
    ''' </summary>
    <Fact>
    Public Sub MultiSystemModelTreeNestsTheChildModelInItsParent()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = BoardWithChip("multi")
                   Dim dir = Path.GetDirectoryName(file)
                   ' The same split as in the split tests, giving one parent and child pair.
                   Program.Cmd("model.split_model(" & Path.Combine(dir, "outer.eflo") & ", " & Path.Combine(dir, "inner.eflo") & ", 0.03, 0.01, 0, 0.07, 0.04, 0.012, 2)")
                   Dim mark = Program.ConsoleLines().Count
                   main.MultiSystemToolStripMenuItem.PerformClick()
                   frmMultiSys.MdlTreeButton.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' One parent and child pair gives one group.
                   Assert.Equal(1, GlbProjectE.projE.lstMSGroups.Count)
                   Assert.Equal("outer", GlbProjectE.projE.lstMSGroups(0).ParentModel.Name)
                   Assert.Equal("inner", GlbProjectE.projE.lstMSGroups(0).ChildModel.Name)
                   Assert.Equal(1, frmMultiSys.TreeView1.Nodes.Count)
                   ' The tree has one root, the parent, with the child as its first node.
                   Assert.Equal("inner", frmMultiSys.TreeView1.Nodes(0).Nodes(0).Text)
                   Assert.True(frmMultiSys.CreateInterfaceButton.Enabled)
                   ' The interface files are made on the unmeshed models, and Run MultiSystem solves both.
                   Dialogs.AnswerFileDialog(Path.Combine(dir, "Interface.dat"))
                   frmMultiSys.CreateInterfaceButton.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   frmMultiSys.RunMultiSystemButton.PerformClick()
                   ' Each model runs in its own folder, named model_Run1 beside the models.
                   Dim vtrs = {Path.Combine(dir, "outer_Run1", "outer.vtr"), Path.Combine(dir, "inner_Run1", "inner.vtr")}
                   Assert.True(WaitFor(Function() vtrs.All(AddressOf IO.File.Exists), 60))
                   ' Run MS w/o creating inp solves the decks that Run MultiSystem wrote again.
                   Array.ForEach(vtrs, AddressOf IO.File.Delete)
                   frmMultiSys.RunMSwoInpButton.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' The decks written by the first run are solved again here without being
                   ' recreated.
                   Assert.True(WaitFor(Function() vtrs.All(AddressOf IO.File.Exists), 60))
                   ' With the child, the current model, moved off the parent's grid planes the interface fails, and the child stays current.
                   Dim inner = GlbProjectE.projE.lstMSGroups(0).ChildModel
                   ' The child is made current so the move command below acts on its solids.
                   EMod = inner
                   ' Every solid of the child moves by 0.0013 in x, away from the parent's grid
                   ' planes.
                   Program.Cmd("solid.move_solids(" & String.Join(" ", inner.Solids.Select(Function(sol) sol.Name)) & ", 0.0013, 0, 0, Global)")
                   mark = Program.ConsoleLines().Count
                   ' A new "moved" folder keeps this interface file apart from the one that
                   ' succeeded.
                   Dialogs.AnswerFileDialog(Path.Combine(IO.Directory.CreateDirectory(Path.Combine(dir, "moved")).FullName, "Interface.dat"))
                   frmMultiSys.CreateInterfaceButton.PerformClick()
                   Assert.Contains("Sub-Boundary does not match", Program.ErrorsAfter(mark))
                   ' The failure must leave the child as the current model.
                   Assert.Same(inner, EMod)
               End Sub)
    End Sub
End Class
