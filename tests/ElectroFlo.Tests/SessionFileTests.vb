Imports ElectroFlo.GlbModelE

''' <summary>
''' The session jobs (start page, console, session files, undo, licence) and the file jobs (new,
''' open, save, close, import), driven through the main window's menus, tool buttons and start page.
''' </summary>
Public Class SessionFileTests
    Implements IDisposable

    ''' <summary>
    ''' Command line that creates the cuboid box1 in the global frame. Tests reuse it as is, or with
    ''' box1 replaced to make box2 or box3. Its solid reads Xmin 0 (1.0 after a move of 1 along X)
    ''' and Zmax 3, which later asserts check.
    ''' </summary>
    Private Const Box1 As String = "cuboid.create_cuboid(box1, Global, Air, 0, 0, 1, 0, 2, 0, 3, False, False, 0, , , , True, False, 0, 0)"

    ''' <summary>
    ''' Creates a model first so the recent list has an entry, then closes it to reach the start
    ''' page.
    ''' </summary>
    <Fact>
    Public Sub StartLandsOnTheStartPageListingRecentModels()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = Program.NewModel("startpage")
                   ' CheckOpenedModel closes the model that NewModel opened, so the caption and
                   ' start page checked below are those of the state with no model open.
                   main.CheckOpenedModel()
                   ' With no model open, the caption carries only the program title, with no file
                   ' name and no changed marker.
                   Assert.Equal("Pelrolia ElectroFlo™ 2018.0", main.Text)
                   Assert.True(main.StartPage.Visible)
                   ' The command console stays visible while the start page is shown.
                   Dim console = ElectroFlo.My.MyProject.Forms.frmCmd
                   Assert.True(console.Visible)
                   ' The console is not covered by the start page.
                   Assert.False(main.StartPage.RectangleToScreen(main.StartPage.ClientRectangle).IntersectsWith(console.RectangleToScreen(console.ClientRectangle)))
                   ' The newest model heads both lists. The start page's recent item text contains
                   ' the path, and the first Recent Models menu item keeps the full path in its
                   ' Tag.
                   Assert.Contains(file, main.StartPage.lstRecentFiles.Items(0).Text)
                   Assert.Equal(file, CStr(main.RecentModelsToolStripMenuItem.DropDownItems(0).Tag))
               End Sub)
    End Sub

    <Fact>
    Public Sub StartPageOpensAnExampleAndThenTheRecentModel()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   main.CheckOpenedModel()
                   ' Single fails unless the start page lists exactly one training example, and
                   ' that example's model file must exist on disk.
                   Dim training = CType(main.StartPage.lstTrainingExs.Items.Cast(Of ListViewItem).Single().Tag, GlbTraining.TrainingExample)
                   Assert.True(System.IO.File.Exists(training.GetFullModelPath()))
                   ' Console line count taken before the action and passed to ErrorsAfter, so the
                   ' check covers the lines logged from here on.
                   Dim mark = Program.ConsoleLines().Count
                   ' Activating the only example model opens a copy placed in Examples under the
                   ' user's documents folder rather than the listed file, as the next asserts
                   ' show.
                   Activate(main.StartPage.lstExampleModels, main.StartPage.lstExampleModels.Items.Cast(Of ListViewItem).Single())
                   Dim copy = Path.GetFullPath(GlbDefinition.User.GetEFloDocsDir() & "\Examples\Board.eflo")
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Equal(copy, Path.GetFullPath(EMod.FileName))
                   ' The example holds the solids Board and Chip in that order, and a heated
                   ' volume q1 with heat 2.
                   Assert.Equal({"Board", "Chip"}, EMod.Solids.Select(Function(s) s.Name))
                   Assert.Equal(2.0F, EMod.BCHeatedVolumes("q1").Heat)
                   main.CheckOpenedModel()
                   ' Reopening from the recent list: the copy just opened now heads that list.
                   Activate(main.StartPage.lstRecentFiles, main.StartPage.lstRecentFiles.Items(0))
                   Assert.Equal(copy, Path.GetFullPath(EMod.FileName))
                   ' A recent model whose file is gone fails to open and leaves the start page shown.
                   main.CheckOpenedModel()
                   ' Deleting the copy leaves the recent entry pointing at a file that no longer
                   ' exists.
                   System.IO.File.Delete(copy)
                   Activate(main.StartPage.lstRecentFiles, main.StartPage.lstRecentFiles.Items(0))
                   Assert.Equal(0, GlbModels.Count)
                   Assert.True(main.StartPage.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub TypedCommandChangesTheModelAndIsLoggedToTheSessionFile()
        Ui.Run(Sub()
                   Dim file = Program.NewModel("typed")
                   ' The model's windows lie within the MDI area, so no scroll bar shows there to lie over the console's command line.
                   Dim mdiArea = Program.Main().Controls.OfType(Of MdiClient).Single()
                   ' The bounds of each visible child form must lie inside the MDI client
                   ' rectangle. The form's name and bounds make up the failure message.
                   Assert.All(mdiArea.Controls.OfType(Of Form).Where(Function(f) f.Visible), Sub(f) Assert.True(mdiArea.ClientRectangle.Contains(f.Bounds), f.Name & " " & f.Bounds.ToString()))
                   Dim mark = Program.ConsoleLines().Count
                   ' Commands typed one after another, each ended with Enter, all run.
                   Dim commands = {Box1, "solid.move_solids(box1, 1, 0, 0, Global)", Box1.Replace("box1", "box2")}
                   ' Each command goes through TypeCommand as key messages ending with Enter.
                   ' After each one no error is logged, the box is empty again and the console
                   ' shows the command.
                   For Each typed In commands
                       TypeCommand(typed)
                       Assert.Equal("", Program.ErrorsAfter(mark))
                       Assert.Equal("", ElectroFlo.My.MyProject.Forms.frmCmd.CommandTextBox.Text)
                       Assert.Contains(typed, Program.ConsoleLines().Skip(mark))
                   Next
                   ' Enter in the empty box leaves it empty.
                   TypeCommand("")
                   Assert.Equal("", ElectroFlo.My.MyProject.Forms.frmCmd.CommandTextBox.Text)
                   ' The move ran on box1, taking its Xmin from 0 to 1, and the second cuboid
                   ' exists as box2.
                   Assert.True(EMod.Solids_Dict.ContainsKey("box2"))
                   Assert.Equal(1.0, EMod.Solids_Dict("box1").Xmin, 6)
                   ' SessionText closes the session log before reading it, and every typed command
                   ' must appear in it.
                   Dim session = SessionText(file)
                   Assert.All(commands, Sub(c) Assert.Contains(c, session))
               End Sub)
    End Sub

    <Fact>
    Public Sub PlaySessionMenuReplaysTheFile()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = Program.NewModel("playsession")
                   ' ChangeExtension with play.ses turns name.eflo into name.play.ses, so the file
                   ' to replay sits beside the model without replacing its own name.ses log.
                   Dim ses = Path.ChangeExtension(file, "play.ses")
                   ' LF-only line ends and a leading // comment line; the replay must still run
                   ' both commands.
                   System.IO.File.WriteAllText(ses, "// a session" & vbLf & Box1 & vbLf & "solid.move_solids(box1, 1, 0, 0, Global)" & vbLf)
                   Dim mark = Program.ConsoleLines().Count
                   ' The Play Session menu opens the open-file dialog, which Answering fills with
                   ' the session path.
                   Answering(main.OpenFileDialog1, ses, Sub() main.PlaySessionToolStripMenuItem.PerformClick())
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' The playing flag is cleared once the replay has ended.
                   Assert.False(GlbDefinition.User.PlayingSessionFile)
                   ' box1 was moved by 1 along X, so its Xmin is 1.
                   Assert.Equal(1.0, EMod.Solids_Dict("box1").Xmin, 6)
               End Sub)
    End Sub

    <Fact>
    Public Sub UndoAndRedoButtonsStepThroughTheSnapshots()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = Program.NewModel("undoredo")
                   Dim mark = Program.ConsoleLines().Count
                   ' Two commands give two undo steps, and the two undos remove box2 and then
                   ' box1.
                   Program.Cmd(Box1)
                   Program.Cmd(Box1.Replace("box1", "box2"))
                   main.UndoButton.PerformClick()
                   main.UndoButton.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.False(EMod.Solids_Dict.ContainsKey("box1"))
                   ' One redo brings back box1 only.
                   main.RedoButton.PerformClick()
                   Assert.True(EMod.Solids_Dict.ContainsKey("box1"))
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' Keeps only the cuboid commands from a sequence of lines.
                   Dim commands = Function(lines As IEnumerable(Of String)) lines.Where(Function(l) l.StartsWith("cuboid."))
                   ' After the undos and the redo, the console and the session file each list the
                   ' box1 command once. The undone box2 command is no longer among them, so
                   ' replaying the session rebuilds only box1, as the replay below checks.
                   Assert.Equal({Box1}, commands(Program.ConsoleLines()))
                   ' Splitting on both CR and LF with empty entries dropped yields one entry per
                   ' line, whether the file ends lines with CRLF or LF.
                   Assert.Equal({Box1}, commands(SessionText(file).Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)))
                   ' A new model receives the replay of the first model's name.ses session.
                   Dim replayed = Program.NewModel("undoreplay")
                   Answering(main.OpenFileDialog1, Path.ChangeExtension(file, ".ses"), Sub() main.PlaySessionToolStripMenuItem.PerformClick())
                   Assert.Equal({"box1"}, EMod.Solids.Select(Function(s) s.Name))
                   ' Reopened, the model starts its undo history afresh: the earlier opening's snapshots are gone.
                   GlbFile.SaveDatabase(EMod.FileName)
                   main.CheckOpenedModel()
                   Answering(main.OpenFileDialog1, replayed, Sub() main.OpenToolStripMenuItem.PerformClick())
                   ' Message count taken before Undo, so Skip(shown) yields only the message that
                   ' Undo shows.
                   Dim shown = Ui.Messages.Count
                   main.UndoButton.PerformClick()
                   Assert.Equal({"Error: Nothing to undo"}, Ui.Messages.Skip(shown))
                   Assert.Equal({"box1"}, EMod.Solids.Select(Function(s) s.Name))
                   ' A command run after reopening is undone and redone as usual.
                   Program.Cmd(Box1.Replace("box1", "box2"))
                   main.UndoButton.PerformClick()
                   Assert.Equal({"box1"}, EMod.Solids.Select(Function(s) s.Name))
                   main.RedoButton.PerformClick()
                   Assert.True(EMod.Solids_Dict.ContainsKey("box2"))
                   ' A snapshot holding a class that no model holds is refused before that class is built.
                   Using s = IO.File.Create(EMod.FilePathAndName & ".undo1")
                       Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(s, New NotAModel)
                   End Using
                   main.UndoButton.PerformClick()
                   ' Built stays 0 only if the undo read stopped before the formatter finished
                   ' building a NotAModel, whose OnDeserialized callback would count it.
                   Assert.Equal(0, NotAModel.Built)
               End Sub)
    End Sub

    ''' <summary>A class that no model holds; counts the times a read builds it.</summary>
    <Serializable>
    Private Class NotAModel
        ''' <summary>
        ''' Shared, so the count covers every instance the formatter might create; nothing in this
        ''' class resets it.
        ''' </summary>
        Public Shared Built As Integer

        ''' <summary>
        ''' The formatter calls this after it has filled in a deserialized instance, so each
        ''' completed read adds one.
        ''' </summary>
        <Runtime.Serialization.OnDeserialized>
        Private Sub Counted(ByVal context As Runtime.Serialization.StreamingContext)
            Built += 1
        End Sub
    End Class

    <Fact>
    Public Sub FileNewCreatesAnEmptyModelWithItsSessionFile()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   ' Cancelling the dialog (closed unanswered) leaves the open model as it was.
                   Dim kept = Program.NewModel("kept")
                   ' There is no Answering here, so the save dialog that New opens gets no file
                   ' name.
                   main.NewToolStripMenuItem.PerformClick()
                   ' The ?. lets this assert fail as a mismatch, rather than throw, if no model
                   ' were open.
                   Assert.Equal(kept, EMod?.FileName)
                   main.CheckOpenedModel()
                   ' A unique file under a temp subfolder. Six hex characters of a new GUID,
                   ' giving for example newfile-3fa2c1.eflo, keep runs from reusing a name.
                   Dim file = Path.Combine(Path.GetTempPath(), "eflo-tests", "newfile-" & Guid.NewGuid().ToString("N").Substring(0, 6) & ".eflo")
                   Dim mark = Program.ConsoleLines().Count
                   ' New asks for the file through the save dialog; answering it creates the model
                   ' at that path.
                   Answering(main.SaveFileDialog1, file, Sub() main.NewToolStripMenuItem.PerformClick())
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Equal(Path.GetFullPath(file), Path.GetFullPath(EMod.FileName))
                   Assert.Equal(0, EMod.Solids.Count)
                   ' The new model's session log is name.ses beside it.
                   Assert.True(System.IO.File.Exists(Path.ChangeExtension(file, ".ses")))
                   ' Save becomes enabled and the start page is hidden once a model is open.
                   Assert.True(main.SaveToolStripMenuItem.Enabled)
                   Assert.False(main.StartPage.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub FileOpenReadsTheSavedModelAndItsHistory()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = Program.NewModel("fileopen")
                   ' Runs one command and then saves, so the file on disk holds box1 and its
                   ' history.
                   Program.Cmd(Box1)
                   GlbFile.SaveDatabase(EMod.FileName)
                   main.CheckOpenedModel()
                   ' Reopens the saved model through the Open menu.
                   Answering(main.OpenFileDialog1, file, Sub() main.OpenToolStripMenuItem.PerformClick())
                   ' ErrorsAfter(0) checks every console line, not only those logged since a mark.
                   Assert.Equal("", Program.ErrorsAfter(0))
                   Assert.Equal(3.0, EMod.Solids_Dict("box1").Zmax, 6)
                   ' Opening shows the model's saved history in the console, so the box1 command
                   ' is listed again.
                   Assert.Contains(Box1, Program.ConsoleLines())
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenReadsALegacyTextDeckIntoANewModel()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   ' The deck goes in the same folder as a fresh model, under the name old.efl.
                   Dim deck = Path.Combine(Path.GetDirectoryName(Program.NewModel("textdeck")), "old.efl")
                   ' A minimal legacy text deck: a version line, then sections each led by a
                   ' Section header, with blank lines and counts between them.
                   System.IO.File.WriteAllLines(deck, {"Electroflo Input File, Version 3.10", "Section: 001         << Global Parameters >>", "", "",
                       "25 9.81 0 0 -1 0", "", "", "", "0 0 0 0 0", "", "", "0", "", "2", "", "1", "", "0", "", "0",
                       " Section: 012     << Planes & BC's >>", "", "", "0", " Section: 025     << Functions >>", "", "", "0", "", "",
                       " Section: 042     << Assemblies >>", "", "", "0", "", "", " Section: 008     << Turbulence Parameters >>", "", "0",
                       "Zero Equation Model", "", "", "0"})
                   main.CheckOpenedModel()
                   ' Both console lines and shown messages are marked, because the open must log
                   ' no error and show no message box.
                   Dim mark = Program.ConsoleLines().Count, shown = Ui.Messages.Count
                   Answering(main.OpenFileDialog1, deck, Sub() main.OpenToolStripMenuItem.PerformClick())
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Equal(shown, Ui.Messages.Count)
                   ' The deck is read into a new model named like the deck but with the .eflo
                   ' extension.
                   Assert.Equal(Path.GetFullPath(Path.ChangeExtension(deck, ".eflo")), Path.GetFullPath(EMod.FileName))
                   ' From this deck the model reads a temperature of 25, a length unit named
                   ' Millimeter, and a transient switch that is off.
                   Assert.Equal(25.0F, EMod.ModelVars.Temp)
                   Assert.Equal("Millimeter", EMod.LengthUnit.Name)
                   Assert.False(EMod.ModelVars.swTransient)
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenReportsALegacyAccessModelTheConverterCannotReadInsteadOfHanging()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim access = Path.Combine(Path.GetDirectoryName(Program.NewModel("accessdb")), "old.eflo")
                   ' Writes a fixed byte sequence under an .eflo name. The test expects the open
                   ' to refuse it rather than read it as a model.
                   System.IO.File.WriteAllBytes(access, {0, 1, 0, 0, 83, 116, 97, 110, 100, 97, 114, 100, 32, 74, 101, 116, 32, 68, 66})
                   main.CheckOpenedModel()
                   Dim mark = Program.ConsoleLines().Count
                   Answering(main.OpenFileDialog1, access, Sub() main.OpenToolStripMenuItem.PerformClick())
                   ' The open must log an error, leave no model open and show the start page
                   ' again, instead of blocking.
                   Assert.NotEqual("", Program.ErrorsAfter(mark))
                   Assert.Equal(0, GlbModels.Count)
                   Assert.True(main.StartPage.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub FileSaveWritesTheModelAndTheHistory()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = Program.NewModel("filesave")
                   Program.Cmd(Box1)
                   ' The caption part before the first separator (three spaces, a dash, three
                   ' spaces) ends with * while the model has unsaved changes.
                   Assert.EndsWith("*", main.Text.Split({"   -   "}, StringSplitOptions.None)(0))
                   Dim mark = Program.ConsoleLines().Count
                   ' Save writes without a dialog, because the model already has a file name.
                   main.SaveToolStripMenuItem.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' Saving clears Changed, and the * leaves the caption.
                   Assert.False(EMod.Changed)
                   Assert.DoesNotContain("*", main.Text)
                   ' The model file names box1, and the .hist file beside it holds the command
                   ' that made box1.
                   Assert.Contains("box1", System.IO.File.ReadAllText(file))
                   Assert.Contains(Box1, System.IO.File.ReadAllText(Path.ChangeExtension(file, ".hist")))
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsMovesTheModelAndSaveBackupCopiesIt()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = Program.NewModel("saveas")
                   Program.Cmd(Box1)
                   Dim renamed = Path.Combine(Path.GetDirectoryName(file), "moved.eflo")
                   Dim backup = Path.Combine(Path.GetDirectoryName(file), "backup.eflo")
                   Dim mark = Program.ConsoleLines().Count
                   ' Save As is answered with moved.eflo, and the model takes that name. Save
                   ' Backup is answered with backup.eflo and writes a copy while the model keeps
                   ' moved.eflo.
                   Answering(main.SaveFileDialog1, renamed, Sub() main.SaveAsToolStripMenuItem.PerformClick())
                   Answering(main.SaveFileDialog1, backup, Sub() main.SaveBackupToolStripMenuItem.PerformClick())
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Equal(Path.GetFullPath(renamed), Path.GetFullPath(EMod.FileName))
                   Assert.Contains("box1", System.IO.File.ReadAllText(renamed))
                   Assert.Contains("box1", System.IO.File.ReadAllText(backup))
                   ' A command run after Save As is logged to moved.ses, the session log of the
                   ' new name.
                   Program.Cmd(Box1.Replace("box1", "box2"))
                   Assert.Contains("box2", SessionText(renamed))
               End Sub)
    End Sub

    <Fact>
    Public Sub FileCloseReturnsToTheNoModelState()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("fileclose")
                   Dim mark = Program.ConsoleLines().Count
                   ' Closing leaves no model: the model list is empty, EMod is Nothing, Save is
                   ' disabled and the start page shows.
                   main.CloseToolStripMenuItem.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Equal(0, GlbModels.Count)
                   Assert.Null(EMod)
                   Assert.False(main.SaveToolStripMenuItem.Enabled)
                   Assert.True(main.StartPage.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportCommandMergesAnotherModelWithAnOffset()
        Ui.Run(Sub()
                   ' The source model holds box1 at Xmin 0 and is saved so the import can read it.
                   Dim other = Program.NewModel("importsrc")
                   Program.Cmd(Box1)
                   GlbFile.SaveDatabase(EMod.FileName)
                   ' The target already has its own box1, so the imported solid must take another
                   ' name.
                   Program.NewModel("import")
                   Program.Cmd(Box1)
                   Dim mark = Program.ConsoleLines().Count
                   ' Import arguments: the file, an offset of 5, 0, 0, the axes X+ and Y+, 0, and
                   ' three empty fields. The X offset of 5 puts the imported box at Xmin 0 + 5 =
                   ' 5.
                   Program.Cmd("import(" & other & ", 5, 0, 0, X+, Y+, 0, , , )")
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Equal(2, EMod.Solids.Count)
                   Dim imported = EMod.Solids.Single(Function(s) s.Name <> "box1")
                   Assert.Equal(5.0, imported.Xmin, 6)
                   ' Apart from // comment lines, the only new console line starts with the seven
                   ' characters import(, meaning the command itself.
                   Assert.Equal({"import("}, Program.ConsoleLines().Skip(mark).Where(Function(l) Not l.StartsWith("//")).Select(Function(l) l.Substring(0, 7)))
                   mark = Program.ConsoleLines().Count
                   ' Importing the .hist history file instead of a model fails. Each new line must
                   ' start with the 24 characters of the unable-to-import message.
                   Program.Cmd("import(" & Path.ChangeExtension(other, ".hist") & ")")
                   Assert.Equal({"// Unable to import file"}, Program.ConsoleLines().Skip(mark).Select(Function(l) l.Substring(0, 24)))
                   ' An isolated via from a model in another length unit: its exceptions convert like its end.
                   Dim milModel = Program.NewModel("milvias")
                   ' Cmd takes several commands joined with CRLF. These make mil a length unit
                   ' with multiplier 0.0000254 and set it as the default.
                   Program.Cmd("unit.create_unit(mil, Length, 0.0000254, 0, thou, False)" & vbCrLf & "unit.set_length_unit_default(mil)")
                   ' A via v1 whose lengths, 100 and the exception range 20 to 60, are given in
                   ' mils.
                   Program.Cmd("via.create_via(v1, 0, 0, 2, , [0 0 0], , 100, True, False, Copper, 1, True, 1, 1, [20 60 1 1], , )")
                   GlbFile.SaveDatabase(EMod.FileName)
                   Program.NewModel("viaimport")
                   mark = Program.ConsoleLines().Count
                   Program.Cmd("import(" & milModel & ", 0, 0, 0, X+, Y+, 0, , , )")
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' Factor from mils to the importing model's length unit: the mil multiplier
                   ' divided by the document multiplier. If that multiplier were 0.001, 100 mils
                   ' would import as 100 × 0.0000254 / 0.001 = 2.54.
                   Dim toDoc = 0.0000254 / EMod.LengthUnit.ConversionMult
                   Assert.Equal(100 * toDoc, EMod.Vias("v1").Cpt2, 9)
                   ' The first exception's Cmin and Cmax convert by the same factor as Cpt2.
                   Assert.Equal(20 * toDoc, EMod.Vias("v1").lstExcs(0).Cmin, 9)
                   Assert.Equal(60 * toDoc, EMod.Vias("v1").lstExcs(0).Cmax, 9)
                   ' An exchanger fed by one saved after it, which the import renames, is fed by the imported one.
                   Dim hxModel = Program.NewModel("exchangers")
                   ' Down's last argument names Up, the exchanger that feeds it.
                   Program.Cmd("heatex.create_heatexchanger(Up, 0, 0, 8, 10, 10, 8, 1, , True, 5, 0, 0.1, 1000, 100, 0, 0, 20, )" & vbCrLf &
                               "heatex.create_heatexchanger(Down, 0, 0, 6, 10, 10, 6, 1, , True, 5, 0, 0.1, 1000, 100, 0, 1, 20, Up)")
                   GlbFile.SaveDatabase(EMod.FileName)
                   Program.NewModel("hximport")
                   ' The importing model already has an Up, so the imported Up is renamed (to Up2,
                   ' as asserted).
                   Program.Cmd("heatex.create_heatexchanger(Up, 0, 0, 2, 10, 10, 2, 1, , True, 5, 0, 0.1, 1000, 100, 0, 0, 20, )")
                   mark = Program.ConsoleLines().Count
                   Program.Cmd("import(" & hxModel & ", 0, 0, 0, X+, Y+, 0, , , )")
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' Down's feed follows the rename to Up2 instead of pointing at the importing
                   ' model's own Up.
                   Assert.Equal("Up2", EMod.BCHeatExchangers("Down").From_HeatEx.Name)
                   ' An electrical resistance from a model in milliohms converts by the electrical resistance units.
                   Dim mOhmModel = Program.NewModel("milliohms")
                   ' mOhm is an electrical resistance unit with multiplier 0.001, created before
                   ' the resistance Film in the same batch.
                   Program.Cmd("unit.create_unit(mOhm, Electrical_Resistance, 0.001, 0, milliohm, True)" & vbCrLf &
                               "resistance.create_resistance(Film, 0, 0, 2, 10, 10, 2, 1, , 0, , True, 5, 2, 1)")
                   GlbFile.SaveDatabase(EMod.FileName)
                   Program.NewModel("resimport")
                   mark = Program.ConsoleLines().Count
                   Program.Cmd("import(" & mOhmModel & ", 0, 0, 0, X+, Y+, 0, , , )")
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' 0.005 is 5 times the mOhm multiplier 0.001; this is the value expected once
                   ' Film is converted into the importing model's units.
                   Assert.Equal(0.005, EMod.BCResistances("Film").Resist, 6)
                   ' Fans and vents from a model in mils are converted, take new names where theirs are taken, and a fan
                   ' on a box that the import renames stays on that box.
                   Const blower = "fan.create_fan(Blower, 0, 0, 6, 100, 100, 7, 1, , 5, False, 0, 0, 0, , True, 0, 0, False, 0, 0, 0, False, False, 0, 0, 0, 1, True, 0.01, 0, False, False)"
                   Const grille = "vent.create_vent(Grille, 15, 0, 0, 16, 10, 5, 1, , 3, True, 0.5, 1, Fluid)"
                   Dim fanModel = Program.NewModel("milfans")
                   ' Spin sits on box1 through the [box1.0] reference rather than through
                   ' coordinates.
                   Program.Cmd("unit.create_unit(mil, Length, 0.0000254, 0, thou, False)" & vbCrLf & "unit.set_length_unit_default(mil)" & vbCrLf & Box1 & vbCrLf & blower & vbCrLf & grille & vbCrLf &
                               "fan.create_fan(Spin, 0, 0, 0, 0, 0, 0, 0, [box1.0], 5, False, 0, 0, 0, , True, 0, 0, False, 0, 0, 0, False, False, 0, 0, 0, 1, True, 0.01, 0, False, False)")
                   GlbFile.SaveDatabase(EMod.FileName)
                   Program.NewModel("fanimport")
                   Program.Cmd(Box1 & vbCrLf & blower & vbCrLf & grille)
                   mark = Program.ConsoleLines().Count
                   Program.Cmd("import(" & fanModel & ", 0, 0, 0, X+, Y+, 0, , , )")
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   toDoc = 0.0000254 / EMod.LengthUnit.ConversionMult
                   Assert.Equal(100 * toDoc, EMod.BCFans("Blower2").X2, 9)
                   Assert.Equal(16 * toDoc, EMod.BCVents("Grille2").X2, 6)
                   ' Spin keeps its name and sits on the imported box, whatever new name that box
                   ' took.
                   Assert.Equal(EMod.Solids.Single(Function(s) s.Name <> "box1").Name, EMod.BCFans("Spin").Blk.Solid.Name)
               End Sub)
    End Sub

    <Fact>
    Public Sub ASessionFileOfTheLoggedCommandsReplaysToTheSameModel()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim first = Program.NewModel("logged")
                   Dim mark = Program.ConsoleLines().Count
                   ' One CRLF-joined batch covering an assembly, a coordinate frame, copy, rename,
                   ' move, a heated volume on a solid, groups, hiding and units. All of it is
                   ' logged to the first model's session file.
                   Program.Cmd(String.Join(vbCrLf, {
                        "asm.create_assembly_and_part(Board, )",
                        "coordframe.create_coord_frame(cf1, 1, 0, 0, X+, Y+, True)",
                        "cuboid.create_cuboid(box1, cf1, Air, 0, 0, 1, 0, 2, 0, 3, False, False, 0, Board, Default, , True, False, 0, 0)",
                        "solid.copy_solids(box1, 2, 0, 0, 1, Global, False, False)",
                        "solid.modify_solid_name(box1, boxA)",
                        "solid.move_solids(boxA, 0, 1, 0, Global, False)",
                        "heatedvolume.create_HeatedVolume(hv1, 0, 0, 0, 1, 1, 1, 0, boxA, 0, , True, 5, 1, False, False)",
                        "grp.create_group(g1, boxA)",
                        "grp.move_groups(g1, 0, 0, 1, Global, 0, False)",
                        "current.modify_BCs_hidden([HeatedVolume hv1], True)",
                        "unit.create_unit(mil, Length, 0.0000254, 0, thou, False)",
                        "unit.modify_unit(mil, thou, Length, 0.0000254, 0, a thousandth)"}))
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   GlbFile.SaveDatabase(first)
                   Dim second = Program.NewModel("replayed")
                   mark = Program.ConsoleLines().Count
                   ' Replays the first model's session into the second model, which is then saved
                   ' for the comparison.
                   Answering(main.OpenFileDialog1, Path.ChangeExtension(first, ".ses"), Sub() main.PlaySessionToolStripMenuItem.PerformClick())
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   GlbFile.SaveDatabase(second)
                   ' Reads a saved model as lines, leaving out any line that holds <colorName> so
                   ' those lines take no part in the comparison.
                   Dim model = Function(f As String) System.IO.File.ReadAllLines(f).Where(Function(l) Not l.Contains("<colorName>")).ToList()
                   ' Confirms the unit modification reached the saved file before the two files
                   ' are compared line by line.
                   Assert.Contains("      <name>thou</name>", model(first))
                   Assert.Equal(model(first), model(second))
               End Sub)
    End Sub

    <Fact>
    Public Sub UnitsPanelCreatesAUnitAndMakesItTheDefault()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("units")
                   Dim mark = Program.ConsoleLines().Count
                   main.UnitsToolStripMenuItem.PerformClick()
                   GlbFormDeclaration.frmUnits.NewUnitButton.PerformClick()
                   Dim unit = GlbFormDeclaration.frmUnit
                   ' The index is set from the enum value, so the test relies on the combo's items
                   ' following the enum's order.
                   unit.cboUnitType.SelectedIndex = GlbUnitE.EnumUnitE.Length
                   unit.UnitNameTextBox.Text = "mil"
                   ' A multiplier that is no number adds no unit, so the corrected one applies.
                   unit.ConvMultTextBox.Text = "abc"
                   unit.ApplyButton.PerformClick()
                   Assert.DoesNotContain(EMod.LengthUnits, Function(u) u.Name = "mil")
                   ' The mark is taken again, so the error from the bad multiplier is not counted
                   ' in the final check.
                   mark = Program.ConsoleLines().Count
                   unit.ConvMultTextBox.Text = "0.0000254"
                   unit.ApplyButton.PerformClick()
                   ' The corrected value creates mil with multiplier 0.0000254, checked to 10
                   ' decimals.
                   Assert.Equal(0.0000254, EMod.LengthUnits.Single(Function(u) u.Name = "mil").ConversionMult, 10)
                   ' A temperature unit keeps the constant typed in its own panel.
                   unit.cboUnitType.SelectedIndex = GlbUnitE.EnumUnitE.Temperature
                   ' A temperature unit tq with multiplier 2 and constant 100.
                   unit.UnitNameTextBox.Text = "tq" : unit.ConvMultTextBox.Text = "2" : unit.ConvConstTextBox.Text = "100"
                   unit.ApplyButton.PerformClick()
                   Assert.Equal(100.0, EMod.TemperatureUnits.Single(Function(u) u.Name = "tq").ConversionConst)
                   ' Reopens the units panel, selects mil as the length unit, and confirms the
                   ' prompt with Yes.
                   main.UnitsToolStripMenuItem.PerformClick()
                   GlbFormDeclaration.frmUnits.LengthComboBox.SelectedItem = EMod.LengthUnits.Single(Function(u) u.Name = "mil")
                   Replying("Yes", Sub() GlbFormDeclaration.frmUnits.SetUnitsButton.PerformClick())
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Equal("mil", EMod.LengthUnit.Name)
                   ' Changing the default unit's multiplier with no new name keeps the name and moves UnitChange.
                   Program.Cmd("unit.modify_unit(mil, , Length, 0.0000508, 0, )")
                   Assert.Equal("mil", EMod.LengthUnit.Name)
                   ' UnitChange takes the new multiplier, 0.0000508.
                   Assert.Equal(0.0000508, EMod.UnitChange, 10)
               End Sub)
    End Sub

    <Fact>
    Public Sub PreferencesAreSavedAndWizardModeStepsThroughTheWizard()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("prefs")
                   Dim mark = Program.ConsoleLines().Count
                   main.PreferencesToolStripMenuItem.PerformClick()
                   Dim prefsPanel = GlbFormDeclaration.frmPrefs
                   ' Chooses expert mode and no mouse highlight, then Save writes the preferences
                   ' file.
                   prefsPanel.ExpertRadioButton.Checked = True
                   prefsPanel.MouseHighlightCheckBox.Checked = False
                   prefsPanel.SaveButton.PerformClick()
                   ' The second and fourth lines of the file hold these two choices, as 0 and
                   ' False.
                   Dim saved = System.IO.File.ReadAllLines(prefs.GetPrefsLocation())
                   Assert.Equal({"0", "False"}, {saved(1), saved(3)})
                   ' Dock 3D off makes the 3D view a window of its own with the main window still open; on docks it back.
                   prefsPanel.Dock3DCheckBox.Checked = False
                   prefsPanel.ApplyButton.PerformClick()
                   Assert.True(main.Visible AndAlso Not main.IsDisposed)
                   Assert.True(GlbFormDeclaration.frmDraw3D.TopLevel AndAlso GlbFormDeclaration.frmDraw3D.Visible)
                   prefsPanel.Dock3DCheckBox.Checked = True
                   prefsPanel.ApplyButton.PerformClick()
                   Assert.Same(main, GlbFormDeclaration.frmDraw3D.MdiParent)
                   prefsPanel.WizardRadioButton.Checked = True
                   prefsPanel.ApplyButton.PerformClick()
                   Dim wizard = GlbFormDeclaration.frmWizard
                   Dim titles As New List(Of String) From {wizard.StepNameLabel.Text}
                   ' Steps forward until Next is disabled, capped at 30 titles so that a Next
                   ' button that never disables cannot loop forever.
                   While wizard.NextButton.Enabled AndAlso titles.Count < 30
                       wizard.NextButton.PerformClick()
                       titles.Add(wizard.StepNameLabel.Text)
                   End While
                   ' Back from the last step reached shows the previous step's title.
                   wizard.BackButton.PerformClick()
                   Dim back = wizard.StepNameLabel.Text
                   wizard.CancelButton.PerformClick()
                   ' Expert mode is applied again, so later tests do not start in wizard mode.
                   prefsPanel.ExpertRadioButton.Checked = True
                   prefsPanel.ApplyButton.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Equal({"Open / New File", "Length Units", "Time Dependent Or Time Independent", "Initial/Reference Temperature"}, titles.Take(4))
                   Assert.Equal(titles(titles.Count - 2), back)
                   Assert.False(wizard.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub ToolbarZoomsAndResetsTheViewsAndDisplayAndPickControlsApply()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("toolbar")
                   Program.Cmd(Box1)
                   Dim mark = Program.ConsoleLines().Count
                   ' The width in pixels that the model takes in the XY view.
                   Dim drawnWidth = Function() GlbDrawE.getXYx(GlbDrawE.ModelsXmax) - GlbDrawE.getXYx(GlbDrawE.ModelsXmin)
                   ' Reset fits the view, and the fitted width is the baseline for the zoom
                   ' checks.
                   main.ResetButton.PerformClick()
                   Dim fitted = drawnWidth()
                   main.ZoomInButton.PerformClick()
                   Dim zoomedIn = drawnWidth()
                   ' Zoom In sets the XY zoom flag and widens the drawn model.
                   Assert.True(GlbDrawE.XYZoomFlg AndAlso zoomedIn > fitted)
                   main.ZoomOutButton.PerformClick()
                   Assert.True(drawnWidth() < zoomedIn)
                   ' Reset clears the flag and restores the fitted width, to 6 decimals.
                   main.ResetButton.PerformClick()
                   Assert.False(GlbDrawE.XYZoomFlg)
                   Assert.Equal(fitted, drawnWidth(), 6)
                   main.RefreshButton.PerformClick()
                   ' View > Hide All and Show All redraw the XY view at once: box1's left edge goes and comes back.
                   Dim edge = Function() CType(GlbFormDeclaration.frmDraw3d_xy.PicBox.BackgroundImage, System.Drawing.Bitmap).GetPixel(CInt(GlbDrawE.getXYx(0)), CInt(GlbDrawE.getXYy(1))).ToArgb()
                   main.HideAllToolStripMenuItem.PerformClick()
                   ' After Hide All only the background colour is there; after Show All the edge
                   ' is drawn again.
                   Assert.Equal(EMod.BackgroundColor.ToArgb(), edge())
                   main.ShowAllToolStripMenuItem.PerformClick()
                   Assert.NotEqual(EMod.BackgroundColor.ToArgb(), edge())
                   ' Ticking Mesh and Key adds the model to the lists of models drawn with a mesh
                   ' and with a key.
                   main.MeshCheckBox.Checked = True
                   Assert.Contains(EMod, GlbDrawE.MeshModelsDrawn)
                   main.KeyCheckBox.Checked = True
                   Assert.Contains(EMod, GlbDrawE.KeyModelsDrawn)
                   ' Temperature is only toggled; for it, only the absence of errors is checked.
                   main.TempCheckBox.Checked = Not main.TempCheckBox.Checked
                   ' Point pick shows the point panel and hides the object panel, and Object pick
                   ' does the reverse. Surface is selected between them, and only the final error
                   ' check covers it.
                   main.PointRadioButton.Checked = True
                   Assert.True(main.PointPanel.Visible AndAlso Not main.ObjectPanel.Visible)
                   main.SurfaceRadioButton.Checked = True
                   main.ObjectRadioButton.Checked = True
                   Assert.True(main.ObjectPanel.Visible AndAlso Not main.PointPanel.Visible)
                   Assert.Equal("", Program.ErrorsAfter(mark))
               End Sub)
    End Sub

    <Fact>
    Public Sub DemoModeTagsTheCaptionAndBlocksCommandsSessionsUndoAndRuns()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = Program.NewModel("demo")
                   Dim ses = Path.ChangeExtension(file, "play.ses")
                   System.IO.File.WriteAllText(ses, Box1 & vbCrLf)
                   ' Permission 0 gives the demo caption and refusals checked below. The Finally
                   ' block sets it back to 1 whatever fails.
                   GlbLicenseE.licenseE_Permission = 0
                   Try
                       ' The caption is rebuilt here so that it reflects the new permission.
                       GlbFile.Set_MDI_Caption()
                       Assert.Contains("(Demo)", main.Text)
                       Dim mark = Program.ConsoleLines().Count
                       TypeCommand(Box1)
                       Answering(main.OpenFileDialog1, ses, Sub() main.PlaySessionToolStripMenuItem.PerformClick())
                       ' Splitting on "Demo mode" gives one more piece than there are matches, so
                       ' Length - 1 = 2 means two refusals: one for the typed command and one for
                       ' the session replay.
                       Assert.Equal(2, Program.ErrorsAfter(mark).Split({"Demo mode"}, StringSplitOptions.None).Length - 1)
                       ' Neither refused path created a solid.
                       Assert.Equal(0, EMod.Solids.Count)
                       ' Program.Cmd still creates box1 here, but Undo writes no .undo1 snapshot
                       ' and leaves box1 in place.
                       Program.Cmd(Box1)
                       main.UndoButton.PerformClick()
                       Assert.False(System.IO.File.Exists(Path.ChangeExtension(file, ".undo1")))
                       Assert.True(EMod.Solids_Dict.ContainsKey("box1"))
                       mark = Program.ConsoleLines().Count
                       ' Run Analysis opens the analysis panel, and pressing its Run button logs
                       ' the demo refusal.
                       main.RunAnalysisToolStripMenuItem.PerformClick()
                       GlbFormDeclaration.frmAnalysis.RunButton.PerformClick()
                       Assert.Contains("Unable to run analysis in Demo mode", Program.ErrorsAfter(mark))
                   Finally
                       ' A refused typed command may stay in the command box, so it is cleared for
                       ' later tests; the caption is then rebuilt with permission 1.
                       ElectroFlo.My.MyProject.Forms.frmCmd.CommandTextBox.Text = ""
                       GlbLicenseE.licenseE_Permission = 1
                       GlbFile.Set_MDI_Caption()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub ConsoleParserSkipsCommentsReportsBadLinesAndStopsAtAnUnknownClass()
        Ui.Run(Sub()
                   Program.NewModel("parser")
                   Dim mark = Program.ConsoleLines().Count
                   ' Lines starting with //, $ or a space pass with no error. A line without
                   ' parentheses and an unknown method each give an error, and the unknown class
                   ' gives a third and stops the batch, so box2 after it is never made.
                   Program.Cmd(String.Join(vbCrLf, {"// comment", "$Yes", " indented", "no parentheses", "solid.no_such_word(box1)", Box1,
                                                    "nosuchclass.create(x)", Box1.Replace("box1", "box2")}))
                   ' Splitting on the error prefix, with empty entries removed, leaves one piece
                   ' per error.
                   Dim errors = Program.ErrorsAfter(mark).Split({"// Error: "}, StringSplitOptions.RemoveEmptyEntries)
                   Assert.Equal(3, errors.Length)
                   Assert.StartsWith("Invalid Command -> no parentheses - Missing parantheses", errors(0))
                   Assert.StartsWith("Invalid Command -> solid.no_such_word(box1)", errors(1))
                   Assert.StartsWith("Invalid class -> nosuchclass", errors(2))
                   Assert.Equal({"box1"}, EMod.Solids.Select(Function(s) s.Name))
               End Sub)
    End Sub

    <Fact>
    Public Sub UndoStepsBackSeveralCommandsAndANewCommandDropsTheRedoSteps()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = Program.NewModel("undo")
                   ' Two commands and two undos leave no solids, and one redo restores box1.
                   Program.Cmd(Box1)
                   Program.Cmd(Box1.Replace("box1", "box2"))
                   main.UndoButton.PerformClick()
                   main.UndoButton.PerformClick()
                   Assert.Equal(0, EMod.Solids.Count)
                   main.RedoButton.PerformClick()
                   Assert.Equal({"box1"}, EMod.Solids.Select(Function(s) s.Name))
                   ' A new command after an undo drops the redo steps: the .redo1 file is gone and
                   ' Redo reports that there is nothing to redo.
                   Program.Cmd(Box1.Replace("box1", "box3"))
                   Assert.False(System.IO.File.Exists(Path.ChangeExtension(file, ".redo1")))
                   Dim mark = Program.ConsoleLines().Count
                   main.RedoButton.PerformClick()
                   Assert.Contains("Nothing to redo", Program.ErrorsAfter(mark))
                   ' Sorted by name, because only the set of solids matters here.
                   Assert.Equal({"box1", "box3"}, EMod.Solids.Select(Function(s) s.Name).OrderBy(Function(n) n))
               End Sub)
    End Sub

    ''' <summary>Closes the model a test leaves open, so every test starts from the start page.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit calls Dispose after each test on that test's own instance, so the close runs after
        ' every test, even one whose asserts failed.
        Ui.Run(Sub() Program.Main().CheckOpenedModel())
    End Sub

    ''' <summary>Runs work and presses the named button of each message box it shows, before any is closed unanswered.</summary>
    Private Sub Replying(ByVal button As String, ByVal work As Action)
        ' The filter sees messages that the application's message loops dispatch while work runs,
        ' including the loop of a modal message box, and answers there.
        Dim filter As New MessageBoxAnswer With {.Button = button}
        Application.AddMessageFilter(filter)
        Try
            work()
        Finally
            ' Removed in Finally so that later message boxes are no longer answered.
            Application.RemoveMessageFilter(filter)
        End Try
    End Sub

    Private Class MessageBoxAnswer
        Implements IMessageFilter
        Public Button As String

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            ' ToList copies the open forms, because clicking a button closes the box and changes
            ' Application.OpenForms during the loop.
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                ' Only a shown modal form whose type is named MessageBoxForm is answered; other
                ' dialogs pass through.
                If f.Modal AndAlso f.Visible AndAlso f.GetType().Name = "MessageBoxForm" Then
                    Try
                        ' Button text is matched with & removed, so &Yes matches Yes. First throws
                        ' if no button matches, and that exception goes to Ui.AnswerFailed with
                        ' the form.
                        f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = Button).PerformClick()
                    Catch ex As Exception
                        Ui.AnswerFailed(f, ex)
                    End Try
                End If
            Next
            ' Returning False lets every message go on to its normal handling.
            Return False
        End Function
    End Class

    ''' <summary>Selects the item and activates it, as a double click on the start page does.</summary>
    Private Sub Activate(ByVal list As ListView, ByVal item As ListViewItem)
        item.Selected = True
        ' OnItemActivate is protected, so reflection calls it on the list to raise ItemActivate
        ' without a real double click.
        GetType(ListView).GetMethod("OnItemActivate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {EventArgs.Empty})
        ' Processes pending messages so that what the activation started is finished before the
        ' asserts.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Types text into the console's command line and presses Enter, each key as a WM_CHAR to the box's
    ''' window procedure, where Mono's box inserts what its KeyPress handler leaves unhandled.
    ''' </summary>
    Private Sub TypeCommand(ByVal text As String)
        Dim box = ElectroFlo.My.MyProject.Forms.frmCmd.CommandTextBox
        ' vbCr appended after the text is the Enter key; with empty text, only Enter is sent.
        For Each c In text & vbCr
            ' Message.Create builds the message for the box's handle, with the character code as
            ' wParam. WndProc is protected, so reflection calls it.
            GetType(TextBox).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {Message.Create(box.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)})
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>The model's session file, closed (as the program does on close) so that it can be read.</summary>
    Private Function SessionText(ByVal modelFile As String) As String
        GlbFile.CloseSession()
        ' The session log is name.ses beside the model.
        Return System.IO.File.ReadAllText(Path.ChangeExtension(modelFile, ".ses"))
    End Function

    ''' <summary>
    ''' Runs work and answers the file dialog it opens with fileName, as a user typing the name and
    ''' pressing Open/Save in Mono's file dialog.
    ''' </summary>
    Private Sub Answering(ByVal dialog As FileDialog, ByVal fileName As String, ByVal work As Action)
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' The dialog keeps its window in a private field named form, whose VisibleChanged event
        ' tells when the dialog shows.
        Dim form = CType(GetType(FileDialog).GetField("form", flags).GetValue(dialog), Form)
        Dim answer As EventHandler = Sub()
                                         ' VisibleChanged fires on both show and hide, and this
                                         ' test skips the hide.
                                         If Not form.Visible Then Exit Sub
                                         ' Puts fileName into the dialog's private name combo box
                                         ' and clicks its private Open/Save button, as typing the
                                         ' name and pressing the button would.
                                         CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = fileName
                                         CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button).PerformClick()
                                     End Sub
        AddHandler form.VisibleChanged, answer
        Try
            work()
        Finally
            ' Removed in Finally so that the next use of the same dialog is not answered with this
            ' name.
            RemoveHandler form.VisibleChanged, answer
        End Try
    End Sub
End Class
