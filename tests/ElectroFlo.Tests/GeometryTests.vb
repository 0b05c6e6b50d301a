Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbFormDeclaration
Imports ElectroFlo.GlbGeom

''' <summary>
''' Solids, their blocks, frames, boards, the list view, colours and
''' the clean-up tools, driven through the program's panels, menus and console words.
''' </summary>
Public Class GeometryTests

    ''' <summary>
    ''' Looks a solid up by name in the current model each time it is called, so a test sees
    ''' whatever object holds that name after a rename, copy or replay rather than a reference taken
    ''' earlier.
    ''' </summary>
    Private Shared Function Sol(ByVal name As String) As Solid
        Return EMod.Solid_GetByName(name)
    End Function

    ''' <summary>
    ''' Casts to Solid_Basic, so it suits only solids of that kind, and joins X1 X2 Y1 Y2 Z1 Z2 with
    ''' spaces so one string assert checks all six bounds; whole doubles print without a decimal
    ''' point, giving for example "0 2 0 1 0 1".
    ''' </summary>
    Private Shared Function Box(ByVal s As Solid) As String
        Dim b = CType(s, Solid_Basic)
        Return String.Format("{0} {1} {2} {3} {4} {5}", b.X1, b.X2, b.Y1, b.Y2, b.Z1, b.Z2)
    End Function


    <Fact>
    Public Sub GeometryPanelAddsEachSolidTypeAndTheLoggedWordsReplay()
        ' Every step runs inside the delegate given to Ui.Run, so panel clicks and model calls
        ' happen in the same place the forms were made.
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("solids")
                   ' Console lines logged before this point are left out: ErrorsAfter(mark) looks
                   ' only at lines from mark on, and the replay below takes its words from the
                   ' same point.
                   Dim mark = Program.ConsoleLines().Count
                   main.SolidsToolStripMenuItem.PerformClick()
                   Dim f = frmGeom
                   f.SolidName.Text = "Solid_1"
                   ' Cuboid by centre and size.
                   f.cboSolidType.SelectedIndex = 0
                   f.chkIs2D.Checked = False
                   ' Dimension entry 2 is the centre-and-size form: centre 10 with sizes 4, 2 and
                   ' 6 gives X 10±2 = 8..12, Y 10±1 = 9..11 and Z 10±3 = 7..13, which the first
                   ' assert below checks.
                   f.ComboBox_Dimension.SelectedIndex = 2
                   f.XTextBox.Text = "10" : f.YTextBox.Text = "10" : f.ZTextBox.Text = "10"
                   f.WidthXTextBox.Text = "4" : f.DepthYTextBox.Text = "2" : f.HeightZTextBox.Text = "6"
                   f.ApplyButton.PerformClick()
                   ' Enclosure by min/max with a wall of 1.
                   f.cboSolidType.SelectedIndex = 1
                   f.ComboBox_Dimension.SelectedIndex = 0
                   f.X1TextBox.Text = "0" : f.X2TextBox.Text = "10" : f.Y1TextBox.Text = "0" : f.Y2TextBox.Text = "10" : f.Z1TextBox.Text = "0" : f.Z2TextBox.Text = "10"
                   ' A wall of 1 around the 0..10 box yields an enclosure of six components, one
                   ' per side.
                   f.EncThickMinTextBox.Text = "1"
                   f.ApplyButton.PerformClick()
                   ' 2D cuboid, thin in Z at 20.
                   f.cboSolidType.SelectedIndex = 0
                   f.chkIs2D.Checked = True
                   ' Thickness direction 2 is Z, so txt2DX holds the Z plane (20) and the Y and Z
                   ' pairs become the X (0..5) and Y (0..3) spans, as the Solid_3 assert shows.
                   f.cboThickDir.SelectedIndex = 2
                   f.txt2DThick.Text = "0.1" : f.txt2DX.Text = "20" : f.txt2DY1.Text = "0" : f.txt2DY2.Text = "5" : f.txt2DZ1.Text = "0" : f.txt2DZ2.Text = "3"
                   f.ApplyButton.PerformClick()
                   ' Complex: a cylinder, then a user-defined triangle.
                   f.chkIs2D.Checked = False
                   f.cboSolidType.SelectedIndex = 2
                   ' Section entry 1 is the cylinder; its radius of 2 is stored as L1 and its
                   ' extrusion distance of 5 is what convert doubles later.
                   f.ComBox_Cross.SelectedIndex = 1
                   f.Ir_X.Text = "30" : f.Ir_Y.Text = "0" : f.Ir_Z.Text = "0"
                   f.txtCylinderRadius.Text = "2" : f.ExDistTextBox.Text = "5"
                   f.ApplyButton.PerformClick()
                   f.ComBox_Cross.SelectedIndex = 0
                   ' Three point rows are filled from grid row 2 to row 4, each with X in column 1
                   ' and Y in column 2, giving the triangle (0,0), (4,0), (0,4).
                   f.setNumRows(3)
                   f.setCell(2, 1, "0") : f.setCell(2, 2, "0")
                   f.setCell(3, 1, "4") : f.setCell(3, 2, "0")
                   f.setCell(4, 1, "0") : f.setCell(4, 2, "4")
                   f.Ir_X.Text = "40"
                   f.ApplyButton.PerformClick()
                   ' Four pasted corner lines give a four-point section.
                   f.btnClear.PerformClick()
                   ' Four tab-separated X/Y lines go on the clipboard after the grid is cleared,
                   ' so the paste leaves exactly four section points, which UserXY.Count confirms.
                   Clipboard.SetText("0" & vbTab & "0" & vbCrLf & "4" & vbTab & "0" & vbCrLf & "4" & vbTab & "4" & vbCrLf & "0" & vbTab & "4")
                   f.btnPaste.PerformClick()
                   f.Ir_X.Text = "50"
                   f.ApplyButton.PerformClick()

                   ' An empty string means none of the six applies logged an error.
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Equal("8 12 9 11 7 13", Box(Sol("Solid_1")))
                   Assert.Equal(6, CType(Sol("Solid_2"), Enclosure).Components.Count)
                   Assert.True(Sol("Solid_3").is2D)
                   Assert.Equal("0 5 0 3 20 20", Box(Sol("Solid_3")))
                   Assert.Equal(2.0, CType(Sol("Solid_4"), Prism).L1)
                   Assert.IsType(Of Solid_UserDefined)(Sol("Solid_5"))
                   Assert.Equal(4, CType(Sol("Solid_6"), Solid_UserDefined).UserXY.Count)
                   ' Each apply used the name in the box and moved it on by one, so six solids
                   ' leave Solid_7 ready for the next one.
                   Assert.Equal("Solid_7", f.SolidName.Text)

                   ' The words the panel logged rebuild the same solids in a new model.
                   Dim words = Program.ConsoleLines().Skip(mark).Where(Function(l) Not l.StartsWith("//")).ToList()
                   ' Comment lines starting with "//" are dropped, which leaves exactly one logged
                   ' word per applied solid.
                   Assert.Equal(6, words.Count)
                   ' Sorting the name:type pairs makes the comparison ignore the order in which
                   ' the replayed model lists its solids.
                   Dim types = EMod.Solids.Select(Function(s) s.Name & ":" & s.GetType().Name).OrderBy(Function(s) s).ToList()
                   Program.NewModel("solidsreplay")
                   mark = Program.ConsoleLines().Count
                   ' All the words are joined with line breaks and run as a single command text,
                   ' the same way they would be typed.
                   Program.Cmd(String.Join(vbCrLf, words))
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Equal(types, EMod.Solids.Select(Function(s) s.Name & ":" & s.GetType().Name).OrderBy(Function(s) s).ToList())
                   ' convert scales a prism's extrusion length and keeps its extrusion direction.
                   Dim dir = CType(Sol("Solid_4"), Prism).ExtDir
                   ' The prism was extruded by 5, so a factor of 2 should give an ExtDist of 10
                   ' while ExtDir stays the value read just before.
                   Program.Cmd("convert(2)")
                   Assert.Equal({10.0, CDbl(dir)}, {CType(Sol("Solid_4"), Prism).ExtDist, CDbl(CType(Sol("Solid_4"), Prism).ExtDir)})
                   ' The arbitrary extrusion axis, which the word takes as 3, makes a user-defined solid with no block, as it does a prism.
                   Dim arbitrary = words.Single(Function(l) l.StartsWith("sol_userdef.Create_UserDef(Solid_5,")).Split({", "}, StringSplitOptions.None)
                   ' The logged line is split on ", ": element 0 carries the word and the name,
                   ' renamed to Arb so it does not clash with Solid_5, and element 14 is the
                   ' extrusion axis field.
                   arbitrary(0) = "sol_userdef.Create_UserDef(Arb" : arbitrary(14) = "3"
                   ' Resetting the mark limits the error checks below to the two hand-built words.
                   mark = Program.ConsoleLines().Count
                   Program.Cmd(String.Join(", ", arbitrary))
                   ' The error text is passed as the assert message, so a failure shows what was
                   ' logged.
                   Assert.True(Program.ErrorsAfter(mark) = "", Program.ErrorsAfter(mark))
                   ' An arbitrary axis keeps the direction on the solid but builds no blocks at
                   ' all, so Components.Count is 0.
                   Assert.Equal({CObj(Solid_Complex.ExtDirEnum.Arbitrary), 0}, {CObj(CType(Sol("Arb"), Solid_UserDefined).ExtDir), Sol("Arb").Components.Count})
                   Dim arbPrism = words.Single(Function(l) l.StartsWith("prism.create_prism(Solid_4,")).Split({", "}, StringSplitOptions.None)
                   ' In the prism word the direction is field 6 and is given by its name, where
                   ' the user-defined word above took a number.
                   arbPrism(0) = "prism.create_prism(ArbPrism" : arbPrism(6) = "Arbitrary"
                   ' The mark is not reset here, so the next check covers both the Arb and
                   ' ArbPrism words.
                   Program.Cmd(String.Join(", ", arbPrism))
                   Assert.True(Program.ErrorsAfter(mark) = "", Program.ErrorsAfter(mark))
                   Assert.Equal({CObj(Solid_Complex.ExtDirEnum.Arbitrary), 0}, {CObj(CType(Sol("ArbPrism"), Prism).ExtDir), Sol("ArbPrism").Components.Count})
                   ' The delete word logs the prism it deleted.
                   Program.Cmd("prism.delete_prism(ArbPrism)")
                   ' Contains compares whole lines, so the logged line must match the typed word
                   ' exactly.
                   Assert.Contains("prism.delete_prism(ArbPrism)", Program.ConsoleLines())
               End Sub)
    End Sub

    <Fact>
    Public Sub GeometryPanelRejectsA2DCuboidOfZeroThickness()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("zerothick")
                   main.SolidsToolStripMenuItem.PerformClick()
                   Dim f = frmGeom
                   f.cboSolidType.SelectedIndex = 0
                   f.chkIs2D.Checked = True
                   ' Thickness direction entry 0 is chosen; with a thickness of 0 the apply has to
                   ' be refused whichever direction is set.
                   f.cboThickDir.SelectedIndex = 0
                   f.txt2DThick.Text = "0" : f.txt2DX.Text = "1" : f.txt2DY1.Text = "0" : f.txt2DY2.Text = "1" : f.txt2DZ1.Text = "0" : f.txt2DZ2.Text = "1"
                   ' The name is read before the apply so the test can show that a refused apply
                   ' does not move the name on.
                   Dim name = f.SolidName.Text
                   Dim mark = Program.ConsoleLines().Count
                   f.ApplyButton.PerformClick()
                   Assert.Contains("Thickness must be greater than zero", Program.ErrorsAfter(mark))
                   ' After the refusal the model holds no solid at all, so nothing half-built is
                   ' left behind.
                   Assert.Empty(EMod.Solids)
                   Assert.Equal(name, f.SolidName.Text)
                   f.chkIs2D.Checked = False
               End Sub)
    End Sub

    <Fact>
    Public Sub ModifyGeometryPanelAndSolidWordsMoveCopyMirrorRotateScaleRenameDelete()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("modify")
                   ' Two unit cubes: A at the origin and B spanning X 5..6, both in the Global
                   ' frame.
                   Program.Cmd("cuboid.create_cuboid(A, Global, Aluminum, 0, 0, 1, 0, 1, 0, 1, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                               "cuboid.create_cuboid(B, Global, Aluminum, 0, 5, 6, 0, 1, 0, 1, False, False, , , , , True, False, 0, 0)")
                   Dim mark = Program.ConsoleLines().Count
                   main.ModifyGeometryToolStripMenuItem.PerformClick()
                   Dim f = frmGeomMod
                   ' Rename and stretch A.
                   f.NameListBox.SelectedItem = Sol("A")
                   f.SolidName1TextBox.Text = "A2"
                   f.X2TextBox.Text = "2"
                   f.ModDim.PerformClick()
                   Assert.Equal("0 2 0 1 0 1", Box(Sol("A2")))
                   ' Two translated copies of A2.
                   f.ActionBasicComboBox.SelectedIndex = 0
                   f.XMTextBox.Text = "0" : f.YMTextBox.Text = "3" : f.ZMTextBox.Text = "0"
                   f.Copy1CheckBox.Checked = True : f.CopiesTextBox.Text = "2"
                   f.MoveCopyBasicButton.PerformClick()
                   Assert.Equal("0 2 6 7 0 1", Box(Sol("A2_2")))
                   ' Delete B.
                   f.NameListBox.ClearSelected()
                   f.NameListBox.SelectedItem = Sol("B")
                   f.DelButton.PerformClick()
                   Assert.False(EMod.Solid_Exists("B"))

                   ' Traced from A2 at X 0..2: the move gives 1..3; the mirror, rotation and scale
                   ' each make a copy and leave A2 alone, so A2, renamed Z, stays at 1..3; the
                   ' last word deletes two solids named with a space between them.
                   Program.Cmd("solid.move_solids(A2, 1, 0, 0, Global)" & vbCrLf &
                               "solid.mirror_solids(A2, 10, 1, 1, Global, False)" & vbCrLf &
                               "solid.rotate_solids(A2, 0, 0, 0, 90, 3, 1, Global, False)" & vbCrLf &
                               "solid.scale_solids(A2, 2, 2, 2, True, Global, False)" & vbCrLf &
                               "solid.modify_solid_name(A2, Z)" & vbCrLf &
                               "solid.delete_solids(A2_1 A2_2)")
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Equal("1 3 0 1 0 1", Box(Sol("Z")))
                   Assert.Equal("17 19 0 1 0 1", Box(Sol("A2_3")))   ' mirror about X = 10
                   Assert.Equal("-1 0 1 3 0 1", Box(Sol("A2_4")))    ' 90 degrees about Z
                   Assert.Equal("2 6 0 2 0 2", Box(Sol("A2_5")))     ' scaled by 2
                   Assert.False(EMod.Solid_Exists("A2_1") OrElse EMod.Solid_Exists("A2"))
                   ' A doubled space in the name list deletes both solids.
                   Program.Cmd("solid.delete_solids(A2_4  A2_5)")
                   ' The mark has not moved, so this check covers the earlier word batch as well
                   ' as this delete.
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.False(EMod.Solid_Exists("A2_4") OrElse EMod.Solid_Exists("A2_5"))
                   ' A typed (or replayed) coordinate change makes the cuboid itself 2D, not only its blocks, and back.
                   Program.Cmd("cuboid.modify_cuboid_coords(Z, 1, 3, 0, 1, 0, 0, 3, 0.5)")
                   ' Z1 = Z2 = 0 with a thickness of 0.5 sets is2D and thickness2D on the cuboid
                   ' and the same thickness on its single block.
                   Assert.Equal({True, 0.5, 0.5}, {CObj(Sol("Z").is2D), CType(Sol("Z"), Cuboid).thickness2D, Sol("Z").Components.Values.Single().thickness})
                   ' Going back to Z 0..1 with the thickness left empty turns the cuboid 3D again.
                   Program.Cmd("cuboid.modify_cuboid_coords(Z, 1, 3, 0, 1, 0, 1, 0, )")
                   Assert.False(Sol("Z").is2D)
                   Assert.Equal("", Program.ErrorsAfter(mark))
               End Sub)
    End Sub

    <Fact>
    Public Sub BlocksPanelAndBlockWordsEditTheBlocksOfASolid()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("blocks")
                   ' A starts with one block, key 0, spanning the unit cube.
                   Program.Cmd("cuboid.create_cuboid(A, Global, Aluminum, 0, 0, 1, 0, 1, 0, 1, False, False, , , , , True, False, 0, 0)")
                   Dim a = Sol("A")
                   Dim mark = Program.ConsoleLines().Count
                   main.BlocksToolStripMenuItem.PerformClick()
                   Dim f = frmBlock
                   ' Picking A fills the block list; Create then adds block 1 at X 1..2.
                   f.SolidListBox.SelectedItem = a
                   f.CreateRadioButton.Checked = True
                   f.X1TextBox.Text = "1" : f.X2TextBox.Text = "2" : f.Y1TextBox.Text = "0" : f.Y2TextBox.Text = "1" : f.Z1TextBox.Text = "0" : f.Z2TextBox.Text = "1"
                   f.ApplyButton.PerformClick()
                   f.ModifyRadioButton.Checked = True
                   ' Block 1 is picked from a.Components by its key, and a Dimension apply sets
                   ' its X2 to 3.
                   f.BlockListBox.SelectedItem = a.Components(1)
                   f.DimensionRadioButton.Checked = True
                   f.X2TextBox.Text = "3"
                   f.ApplyButton.PerformClick()
                   f.CopyRadioButton.Checked = True
                   ' Two copies of block 1 shifted by 2 in Z become keys 2 (Z 2..3) and 3 (Z
                   ' 4..5), which is why Components(3).Z1 is 4.
                   f.dXTextBox.Text = "0" : f.dYTextBox.Text = "0" : f.dZTextBox.Text = "2" : f.CopiesNumericUpDown.Value = 2
                   f.ApplyButton.PerformClick()
                   ' The list is reloaded after the copies so that its items match a.Components
                   ' before block 0 is picked for deletion.
                   f.RefreshBlockListBox()
                   f.BlockListBox.SelectedItem = a.Components(0)
                   f.DeleteButton.PerformClick()
                   ' Deleting block 0 leaves keys 1, 2 and 3 as they were; the remaining keys are
                   ' not renumbered.
                   Assert.Equal("A.1 A.2 A.3", String.Join(" ", a.Components.Values.Select(Function(b) b.ToString())))
                   Assert.Equal(3.0, a.Components(1).X2)
                   Assert.Equal(4.0, a.Components(3).Z1)

                   ' The new block takes key 0, which the panel delete freed, block 1 goes back to
                   ' X2 = 2, block 2 moves to a new solid C under the same key, and A.3 is
                   ' deleted, leaving A.0 and A.1.
                   Program.Cmd("block.create_block(A, 0, 5, 0, 0, 6, 1, 1, False, Global)" & vbCrLf &
                               "block.modify_block(A, 1, 1, 0, 0, 2, 1, 1, False)" & vbCrLf &
                               "block.move_blocks_to_solid(A, 2, C)" & vbCrLf &
                               "block.delete_blocks(A.3)")
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.Equal(2.0, a.Components(1).X2)
                   Assert.Equal("A.0 A.1", String.Join(" ", a.Components.Values.Select(Function(b) b.ToString())))
                   Assert.Equal("C.2", String.Join(" ", Sol("C").Components.Values.Select(Function(b) b.ToString())))
               End Sub)
    End Sub

    <Fact>
    Public Sub ListViewConverts3DSolidsTo2DAndBack()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("to2d")
                   ' A spans 0..2 in X and Y and 0..1 in Z, so the height that becomes the 2D
                   ' thickness is 1.
                   Program.Cmd("cuboid.create_cuboid(A, Global, Aluminum, 0, 0, 2, 0, 2, 0, 1, False, False, , , , , True, False, 0, 0)")
                   Dim mark = Program.ConsoleLines().Count
                   ' Closing the list view first makes the menu click open a new one whose table
                   ' shows A.
                   frmListview.Close()
                   main.ListviewToolStripMenuItem.PerformClick()
                   Dim lv = frmListview
                   ' Cells 0 to 5 of row 0, A's row, are selected, so the conversion applies to A.
                   lv.Table1.TableModel.Selections.SelectCells(0, 0, 0, 5)
                   ' The block object is kept and checked after both conversions, so they must
                   ' change it in place rather than replace it.
                   Dim blk = Sol("A").Components(0)
                   ' Dialogs.Answer sets up answers for the dialog the next menu click opens:
                   ' thickness along Z, kept on the minimum side; Done tells whether the dialog
                   ' was actually shown and answered.
                   Dim to2D = Dialogs.Answer(Of frmListView3Dto2D)(Sub(d)
                                                                   d.rdbZ.Checked = True
                                                                   d.rdbMin.Checked = True
                                                                   d.btnApply.PerformClick()
                                                               End Sub)
                   lv.Convert3DSolidsTo2DToolStripMenuItem.PerformClick()
                   Assert.True(to2D.Done)
                   Assert.True(Sol("A").is2D)
                   Assert.Equal(Direction2DEnum.TwoDZ, blk.direction2D)
                   ' Collapsing to the minimum Z face puts Z2 at 0 and keeps the former height of
                   ' 1 as the thickness.
                   Assert.Equal(0.0, blk.Z2)
                   Assert.Equal(1.0, blk.thickness)
                   Dim to3D = Dialogs.Answer(Of frmListView2Dto3D)(Sub(d)
                                                                   d.rdbMax.Checked = True
                                                                   d.btnApply.PerformClick()
                                                               End Sub)
                   lv.Convert2DSolidsTo3DToolStripMenuItem.PerformClick()
                   Assert.True(to3D.Done)
                   Assert.False(Sol("A").is2D)
                   Assert.Equal(Direction2DEnum.ThreeD, blk.direction2D)
                   ' Rebuilding with the thickness of 1 brings the block back to Z 0..1.
                   Assert.Equal("0 1", blk.Z1 & " " & blk.Z2)
                   Assert.Equal("", Program.ErrorsAfter(mark))
               End Sub)
    End Sub

    <Fact>
    Public Sub AssembliesPartsAndGroupsMoveAsAUnit()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("assemblies")
                   Dim mark = Program.ConsoleLines().Count
                   ' The new assembly and part become current, so B, created next, belongs to the
                   ' Board assembly, and group G holds B.
                   Program.Cmd("asm.create_assembly_and_part(Board)" & vbCrLf &
                               "cuboid.create_cuboid(B, Global, Aluminum, 0, 5, 6, 0, 1, 0, 1, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                               "grp.create_group(G, [cuboid B])")
                   Assert.Equal("Board", Sol("B").PartPtr.AssemblyPtr.Name)
                   main.GrpAsmPrtToolStripMenuItem.PerformClick()
                   Dim f = frmGrpAsmPrt
                   ' In assembly mode the list holds assemblies; moving Board by 5 in Z moves B
                   ' with it to Z 5..6.
                   f.AssemblyRadioButton.Checked = True
                   f.GroupListBox.SelectedItem = EMod.Assemblies.First(Function(x) x.Name = "Board")
                   f.XMTextBox.Text = "0" : f.YMTextBox.Text = "0" : f.ZMTextBox.Text = "5"
                   f.ApplyButton.PerformClick()
                   Assert.Equal("5 6 0 1 5 6", Box(Sol("B")))
                   f.GroupRadioButton.Checked = True
                   f.GroupListBox.SelectedIndex = 0
                   ' A mirror of group G about X = 10 with one copy turns B's 5..6 into 14..15 for
                   ' B_2.
                   f.cboAction.Text = "Mirror"
                   f.MirXRadioButton.Checked = True : f.MirVTextBox.Text = "10"
                   f.CopyCheckBox.Checked = True : f.CopiesTextBox.Text = "1"
                   f.ApplyButton.PerformClick()
                   Assert.Equal("14 15 0 1 5 6", Box(Sol("B_2")))
                   ' Creating P2 makes it the current part; the assembly move then takes B from X
                   ' 5..6 to 6..7.
                   Program.Cmd("part.create_part(P2, Board)" & vbCrLf & "asm.move_assemblies(Board, 1, 0, 0, Global, 0, False)")
                   Assert.Equal("P2", EMod.CurrentPart.Name)
                   Assert.Equal("6 7 0 1 5 6", Box(Sol("B")))
                   ' Two mirrored copies of a part give two new parts, each holding one mirror of every solid and node.
                   Dim src = Sol("B").PartPtr
                   ' The node is placed in B's part by naming its assembly and part, so that part
                   ' has one node before it is mirrored.
                   Program.Cmd("node.create_node(N, 5, 5, 10, False, Global, 0, 0, 0, 0, 0, , " & src.AssemblyPtr.Name & ", " & src.Name & ", True, 25, 0, 0, , 0, , False, False, 0, 0, , 0, 0, , False)")
                   Assert.Equal(1, src.Nodes.Count)
                   Dim before = src.AssemblyPtr.PaRts.Count
                   Program.Cmd("part.mirror_parts(" & src.AssemblyPtr.Name & "." & src.Name & ", 20, 1, 2, Global, False)")
                   Assert.Equal(before + 2, src.AssemblyPtr.PaRts.Count)
                   ' Each new part holds as many solids and nodes as the source part does.
                   Assert.All(src.AssemblyPtr.PaRts.Skip(before), Sub(p) Assert.Equal(src.SOlids.Count & " " & src.Nodes.Count, p.SOlids.Count & " " & p.Nodes.Count))
                   ' Scaling a group with three copies logs the count, and the logged line replays.
                   Program.Cmd("grp.scale_groups(G, 2, 2, 2, 3, Global)")
                   ' The last logged line for the word is compared with the typed one, so the copy
                   ' count of 3 has to appear in the log.
                   Dim scaled = Program.ConsoleLines().Last(Function(l) l.StartsWith("grp.scale_groups"))
                   Assert.Equal("grp.scale_groups(G, 2, 2, 2, 3, Global)", scaled)
                   Program.Cmd(scaled)
                   Assert.Equal("", Program.ErrorsAfter(mark))
               End Sub)
    End Sub

    <Fact>
    Public Sub CoordinateFramePanelPlacesSolidsAndCopiesFrames()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("frames")
                   Dim mark = Program.ConsoleLines().Count
                   main.CoordFramesToolStripMenuItem.PerformClick()
                   Dim c = frmCoord
                   ' The frame origin is at X = 10; local x runs along global +Y and local y along
                   ' global -X.
                   c.XorigTextBox.Text = "10" : c.YorigTextBox.Text = "0" : c.ZorigTextBox.Text = "0"
                   c.XprimeComboBox.Text = "Y+" : c.YprimeComboBox.Text = "X-"
                   c.ApplyButton.PerformClick()
                   ' A spans local x 0..1 and y 0..2, so global X = 10 - y gives 8..10 and global
                   ' Y = x gives 0..1.
                   Program.Cmd("cuboid.create_cuboid(A, Coord_1, Aluminum, 0, 0, 1, 0, 2, 0, 1, False, False, , , , , True, False, 0, 0)")
                   Dim a = Sol("A")
                   ' Local x runs along global Y and local y along global -X from X = 10.
                   Assert.Equal("8 10 0 1", a.Xmin & " " & a.Xmax & " " & a.Ymin & " " & a.Ymax)
                   ' Moved by 1 along global X, then along local x: the solid's corners and its blocks move alike.
                   Program.Cmd("solid.move_solids(A, 1, 0, 0, Global)")
                   ' Box returns A's local bounds: one step along global +X is one step along
                   ' local -y, so y runs -1..1.
                   Assert.Equal("9 11 0 1", a.Xmin & " " & a.Xmax & " " & a.Ymin & " " & a.Ymax)
                   Assert.Equal("0 1 -1 1 0 1", Box(a))
                   ' One step along local x is one step along global Y, so Ymin/Ymax become 1..2.
                   Program.Cmd("solid.move_solids(A, 1, 0, 0, Coord_1)")
                   Assert.Equal("9 11 1 2", a.Xmin & " " & a.Xmax & " " & a.Ymin & " " & a.Ymax)
                   Assert.Equal("1 2 -1 1 0 1", Box(a))
                   ' Both moves are undone in reverse order, bringing A back to global X 8..10.
                   Program.Cmd("solid.move_solids(A, -1, 0, 0, Coord_1)" & vbCrLf & "solid.move_solids(A, -1, 0, 0, Global)")
                   Assert.Equal("8 10 0 1", a.Xmin & " " & a.Xmax & " " & a.Ymin & " " & a.Ymax)
                   c.ModifyRadioButton.Checked = True
                   c.NameListBox.SelectedItem = EMod.CoordFrames(1)
                   c.XorigTextBox.Text = "20"
                   ' Moving the frame origin to X = 20 carries A with it, giving 18..20.
                   c.ApplyOrigButton.PerformClick()
                   Assert.Equal("18 20", a.Xmin & " " & a.Xmax)
                   ' Two copies of Coord_1 shifted by 1 in X become Coord_1_1 at 21 and Coord_1_2;
                   ' removing the second leaves Coord_1_1 at index 2, after Global and Coord_1.
                   c.CopyCheckBox.Checked = True : c.dXTextBox.Text = "1" : c.CopiesNumericUpDown.Value = 2
                   c.CopyButton.PerformClick()
                   Program.Cmd("coordframe.delete_coord_frames(Coord_1_2)")
                   Assert.Equal("Global Coord_1 Coord_1_1", String.Join(" ", EMod.CoordFrames.Select(Function(x) x.Name)))
                   Assert.Equal(21.0, EMod.CoordFrames(2).X)
                   ' Copied by 1 along global X, a prism and a cuboid in Coord_1 keep their own origin or corners with their blocks:
                   ' local y runs along global -X.
                   Program.Cmd("prism.create_prism(P, Coord_1, Aluminum, 0, 0, 0, Z_Axis, 1, Rectangular, 1, 1, 1, 1, False, True, False, True, 0.001, , , , , False)" & vbCrLf &
                               "solid.copy_solids(P A, 1, 0, 0, 1, Global, False, False)")
                   ' The prism copy keeps its frame, so a global +X shift shows up as local Y1 =
                   ' -1 while its global Xmin rises by 1.
                   Dim p1 = CType(Sol("P_1"), Prism)
                   Assert.Equal("0 -1 0 " & (Sol("P").Xmin + 1), p1.X1 & " " & p1.Y1 & " " & p1.Z1 & " " & p1.Xmin)
                   ' A is back at local y 0..2, so its copy sits at -1..1 with the same x and z.
                   Assert.Equal("0 1 -1 1 0 1 " & (a.Xmin + 1), Box(Sol("A_1")) & " " & Sol("A_1").Xmin)
                   ' A copy of A's part by 1 along global X puts A's copy (A_2) 1 along global X, as it does the part's nodes and links.
                   Program.Cmd("part.move_parts(" & a.PartPtr.ToString() & ", 1, 0, 0, Global, 1, False, )")
                   ' The part copy gives A_2 the same Ymin as A and an Xmin 1 greater.
                   Assert.Equal((a.Xmin + 1) & " " & a.Ymin, Sol("A_2").Xmin & " " & Sol("A_2").Ymin)
                   Assert.Equal("", Program.ErrorsAfter(mark))
               End Sub)
    End Sub

    <Fact>
    Public Sub BoardLayersAndViasPanels()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("layers")
                   Program.Cmd("cuboid.create_cuboid(Brd, Global, FR4, 0, 0, 10, 0, 10, 0, 1.6, False, False, , , , , True, False, 0, 0)")
                   Dim mark = Program.ConsoleLines().Count
                   main.BoardLayersToolStripMenuItem.PerformClick()
                   frmLayer.cboBoard.SelectedItem = "Brd"
                   ' Each bracket describes one copper layer 0.035 thick, so the board gets two
                   ' layers.
                   frmLayer.txtLayers.Text = "[0.035 1 False 0 Copper][0.035 1 False 0 Copper]"
                   frmLayer.ApplyButton.PerformClick()
                   Assert.Equal(2, EMod.lstBoardsLayers("Brd").lstLayers.Count)
                   frmLayer.chkIncludeLayers.Checked = True
                   frmLayer.ApplyButton.PerformClick()
                   Dim layers = EMod.Solids.Where(Function(s) s.Name.StartsWith("Brd_Lyr_")).Select(Function(s) Box(s)).ToList()
                   ' Two layers leave 1.6 - 0.07 = 1.53, split into three gaps of 0.51: the first
                   ' layer is 0.51..0.545 and the second 1.055..1.09.
                   Assert.Equal({"0 10 0 10 0.51 0.545", "0 10 0 10 1.055 1.09"}, layers)
                   ' With the first layer on top, the second sits after one of two equal gaps of (1.6 - 2 * 0.035) / 2.
                   frmLayer.chkTopIsLayer.Checked = True
                   frmLayer.ApplyButton.PerformClick()
                   ' With the top as a layer, the first layer starts at 1.6 - 0.035 = 1.565 and
                   ' the second at the gap 1.53 / 2 = 0.765.
                   Assert.Equal(1.565, EMod.lstBoardsLayers("Brd").lstLayers(0).Amin, 6)
                   Assert.Equal(0.765, EMod.lstBoardsLayers("Brd").lstLayers(1).Amin, 6)
                   frmLayer.chkTopIsLayer.Checked = False
                   frmLayer.ApplyButton.PerformClick()
                   ' Each apply replaces the board's layer cuboids rather than adding to them.
                   Assert.Equal(2, EMod.Solids.Where(Function(s) s.Name.StartsWith("Brd_Lyr_")).Count())
                   ' A board whose bottom is at Z = 5 holds its layer: one gap of (1.6 - 0.035) / 2 above Z = 5.
                   Program.Cmd("cuboid.create_cuboid(Brd2, Global, FR4, 0, 0, 10, 0, 10, 5, 6.6, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                               "blyr.create_board_layers(Brd2, False, True, False, [0.035 1 False 0 Copper], False)")
                   ' 5 + 0.7825 = 5.7825 places the one layer halfway between Brd2's bottom and
                   ' top.
                   Assert.Equal(5.7825, EMod.Solids.Single(Function(s) s.Name.StartsWith("Brd2_Lyr_")).Zmin, 6)

                   main.ViasToolStripMenuItem.PerformClick()
                   Dim v = frmVia
                   v.Spec1RadioButton.Checked = True : v.Spec2RadioButton.Checked = True
                   v.XTextBox.Text = "5" : v.YTextBox.Text = "5" : v.ZTextBox.Text = "0" : v.Pt2TextBox.Text = "1.6"
                   v.CrossSectionAreaTextBox.Text = "0.01" : v.ElecResTextBox.Text = "0"
                   ' The via runs from Z 0 to 1.6 at X 5, Y 5.
                   v.ApplyButton.PerformClick()
                   v.ModifyRadioButton.Checked = True
                   v.NameListBox.ClearSelected()
                   v.NameListBox.SelectedItem = EMod.Vias("Via_1")
                   v.dXTextBox.Text = "1" : v.CopiesNumericUpDown.Value = 2
                   ' Two copies shifted by 1 in X are named Via_1_2 and Via_1_3 and sit at X 6 and
                   ' 7.
                   v.CopyButton.PerformClick()
                   ' Move (Copy unchecked) Via_1 by 3 in Y, then give it copper.
                   v.NameListBox.ClearSelected()
                   v.NameListBox.SelectedItem = EMod.Vias("Via_1")
                   ' With Copy unticked the same button moves Via_1 instead, here by 3 in Y to Y =
                   ' 8.
                   v.CopyCheckBox.Checked = False
                   v.dXTextBox.Text = "0" : v.dYTextBox.Text = "3"
                   v.CopyButton.PerformClick()
                   v.NameListBox.ClearSelected()
                   v.NameListBox.SelectedItem = EMod.Vias("Via_1")
                   v.cbomat.Text = "Copper"
                   v.ApplyDataButton.PerformClick()
                   ' Reads a via's position through getXYZ's output arguments and its second point
                   ' Cpt2 as one string.
                   Dim at = Function(n As String)
                                Dim x, y, z As Double
                                EMod.Vias(n).getXYZ(x, y, z)
                                Return x & " " & y & " " & z & " " & EMod.Vias(n).Cpt2
                            End Function
                   Assert.Equal("6 5 0 1.6", at("Via_1_2"))
                   Assert.Equal("7 5 0 1.6", at("Via_1_3"))
                   Assert.Equal("5 8 0 1.6", at("Via_1"))
                   Assert.Equal("Copper", EMod.Vias("Via_1").mat.Name)
                   v.NameListBox.ClearSelected()
                   v.NameListBox.SelectedItem = EMod.Vias("Via_1_3")
                   v.DeleteButton.PerformClick()
                   ' Deleting Via_1_3 leaves Via_1 and Via_1_2.
                   Assert.Equal(2, EMod.Vias.Count)
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' The logged words rebuild the same two layer cuboids.
                   Dim words = Program.ConsoleLines().Skip(mark).Where(Function(l) Not l.StartsWith("//")).ToList()
                   ' Brd was created before the mark, so it is made again by hand; the replayed
                   ' words include three layer applies, and only two Brd layer cuboids must be
                   ' left.
                   Program.NewModel("layersreplay")
                   Program.Cmd("cuboid.create_cuboid(Brd, Global, FR4, 0, 0, 10, 0, 10, 0, 1.6, False, False, , , , , True, False, 0, 0)" & vbCrLf & String.Join(vbCrLf, words))
                   Assert.Equal(2, EMod.Solids.Where(Function(s) s.Name.StartsWith("Brd_Lyr_")).Count())
               End Sub)
    End Sub

    <Fact>
    Public Sub ListViewShowsSolidsAndItsEditsChangeTheModel()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   ' The returned path of the model file is used later to put the split models in
                   ' the same folder.
                   Dim file = Program.NewModel("listview")
                   Program.Cmd("cuboid.create_cuboid(A, Global, Aluminum, 0, 0, 1, 0, 1, 0, 1, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                               "cuboid.create_cuboid(B, Global, Aluminum, 0, 5, 6, 0, 1, 0, 1, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                               "grp.create_group(G, [Cuboid A][Cuboid B])")
                   Dim mark = Program.ConsoleLines().Count
                   frmListview.Close()                 ' the user closes the list view and opens it anew
                   main.ListviewToolStripMenuItem.PerformClick()
                   Dim tm = frmListview.Table1.TableModel
                   ' Column 1 holds the name and column 7 the solid type, one row per solid in
                   ' model order.
                   Assert.Equal({"A Cuboid", "B Cuboid"}, tm.Rows.Cast(Of XPTable.Models.Row)().Select(Function(r) tm(r.Index, 1).Text & " " & tm(r.Index, 7).Text).ToArray())
                   ' Editing the cells writes straight to the model: A is renamed A1, B is left
                   ' out, and A1's material becomes Copper.
                   tm(0, 1).Text = "A1"            ' name cell
                   tm(1, 8).Checked = False         ' Included check box
                   tm(0, 9).Text = "Copper"         ' material cell
                   Assert.Equal("Copper", Sol("A1").mat.Name)
                   Assert.False(Sol("B").Include)
                   ' Both rows are selected, so the edit dialog's X origin of 10 applies to A1 and
                   ' to B.
                   tm.Selections.SelectCells(0, 0, 1, 5)
                   Dim edit = Dialogs.Answer(Of frmListViewSolEdit)(Sub(d)
                                                                    d.XoriCheckBox.Checked = True
                                                                    d.XoriTextBox.Text = "10"
                                                                    d.btnOK.PerformClick()
                                                                End Sub)
                   frmListview.MultipleSolidsToolStripMenuItem.PerformClick()
                   Assert.True(edit.Done)
                   ' A1 keeps its width of 1, so an origin of 10 gives 10..11.
                   Assert.Equal("10 11", Sol("A1").Xmin & " " & Sol("A1").Xmax)
                   Assert.Equal(10.0, CType(Sol("B"), Solid_Basic).X1)
                   ' Delete Groups Only restores the tree's filter ticks, so the table still lists the solids.
                   frmListview.TreeView1.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "By Group").Nodes(0).Checked = True
                   frmListview.DeleteGroupsOnlyToolStripMenuItem.PerformClick()
                   Assert.Empty(EMod.Groups)
                   Assert.Equal(2, frmListview.Table1.TableModel.Rows.Count)
                   ' Solids moved to a priority inside the list go in before the solid there, in the order listed.
                   Program.Cmd("cuboid.create_cuboid(C, Global, Aluminum, 0, 7, 8, 0, 1, 0, 1, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                               "cuboid.create_cuboid(D, Global, Aluminum, 0, 9, 10, 0, 1, 0, 1, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                               "solid.set_priority([Cuboid A1][Cuboid D], 2)")
                   ' Starting from A1 B C D, the two listed solids are placed in the order given
                   ' just before C, giving B A1 D C.
                   Assert.Equal("B A1 D C", String.Join(" ", EMod.Solids.Select(Function(s) s.Name)))
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' With a second model loaded, a group ticked under the first model is deleted from that model.
                   Dim dir = Path.GetDirectoryName(file)
                   ' The split box spans X 19.5..21.5, so the new C at X 20..21 falls inside it;
                   ' the models are written next to the original file.
                   Program.Cmd("cuboid.create_cuboid(C, Global, Aluminum, 0, 20, 21, 0, 1, 0, 1, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                               "grp.create_group(G2, [Cuboid A1])" & vbCrLf &
                               "model.split_model(" & Path.Combine(dir, "outer.eflo") & ", " & Path.Combine(dir, "inner.eflo") & ", 19.5, -0.5, -0.5, 21.5, 1.5, 1.5, 2)")
                   Assert.Equal({"outer", "inner"}, GlbModels.Select(Function(md) md.Name).ToArray())
                   ' The list view is reopened so its tree shows both loaded models.
                   frmListview.Close()
                   main.ListviewToolStripMenuItem.PerformClick()
                   Dim outer = frmListview.TreeView1.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "outer")
                   outer.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "By Group").Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "G2").Checked = True
                   frmListview.DeleteGroupsOnlyToolStripMenuItem.PerformClick()
                   ' G2 was ticked under the outer model, so it is removed from GlbModels(0).
                   Assert.Empty(GlbModels(0).Groups)
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' A failed delete (a ticked group of the other model deleted since the tree was loaded) keeps the current model.
                   Dim outerModel = EMod
                   User.Set_CMod(GlbModels(1), True, False)
                   Program.Cmd("cuboid.create_cuboid(E, Global, Aluminum, 0, 20, 21, 0, 1, 0, 1, False, False, , , , , True, False, 0, 0)" & vbCrLf & "grp.create_group(G5, [Cuboid E])")
                   frmListview.Close()
                   main.ListviewToolStripMenuItem.PerformClick()
                   ' The second top node is the inner model; G5 is ticked there, then deleted by
                   ' word, so the tree still lists a group that no longer exists.
                   frmListview.TreeView1.Nodes(1).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "By Group").Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "G5").Checked = True
                   Program.Cmd("grp.delete_groups(G5, False)")
                   User.Set_CMod(outerModel, True, False)
                   ' The mark is reset so only the delete's own error is checked.
                   mark = Program.ConsoleLines().Count
                   frmListview.DeleteGroupsOnlyToolStripMenuItem.PerformClick()
                   Assert.Contains("G5 not found", Program.ErrorsAfter(mark))
                   ' Although the failed delete concerned the inner model, the outer one is still
                   ' the current model afterwards.
                   Assert.Same(outerModel, EMod)
               End Sub)
    End Sub

    <Fact>
    Public Sub ColourPanelsColourTheBlocksByMaterialAndAssembly()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("colours")
                   ' A is given its own colour Red, which colouring by solid brings back at the
                   ' end.
                   Program.Cmd("cuboid.create_cuboid(A, Global, Aluminum, 0, 0, 1, 0, 1, 0, 1, False, False, , , , Red, True, False, 0, 0)")
                   Dim mark = Program.ConsoleLines().Count
                   Dim blk = Sol("A").Components(0)
                   main.ColorToolStripMenuItem.PerformClick()
                   frmColor.MaterialRadioButton.Checked = True
                   frmColor.ApplyButton.PerformClick()
                   ' Choosing Material switches the colour mode, and the block takes its
                   ' material's colour.
                   Assert.Equal(formColor.ColorByEnum.Material, GlbDrawE.Color_Type())
                   Assert.Equal(Sol("A").mat.Color, blk.Color)
                   main.ColorByMaterialToolStripMenuItem.PerformClick()
                   frmColorMaterial.ListBox1.SelectedItem = Sol("A").mat
                   frmColorMaterial.color.BackColor = System.Drawing.Color.Lime
                   ' Setting Lime on A's material recolours A's block immediately.
                   frmColorMaterial.ApplyButton.PerformClick()
                   Assert.Equal(System.Drawing.Color.Lime, blk.Color)
                   main.ColorByAssemblyToolStripMenuItem.PerformClick()
                   frmColorAssembly.AssemblyButton.PerformClick()
                   frmColorAssembly.ListBox1.SelectedItem = Sol("A").PartPtr.AssemblyPtr
                   frmColorAssembly.color.BackColor = System.Drawing.Color.Navy
                   ' Colouring by A's assembly with Navy overrides the material colour on the
                   ' block.
                   frmColorAssembly.ApplyButton.PerformClick()
                   Assert.Equal(System.Drawing.Color.Navy, blk.Color)
                   ' Back to colouring by solid: the solid's own colour, then a new one by word.
                   main.ColorToolStripMenuItem.PerformClick()
                   frmColor.SolidRadioButton.Checked = True
                   frmColor.ApplyButton.PerformClick()
                   Assert.Equal(System.Drawing.Color.Red, blk.Color)
                   ' In solid mode a new colour given by word goes straight to the block.
                   Program.Cmd("solid.modify_solids_color(A, Yellow)")
                   Assert.Equal(System.Drawing.Color.Yellow, blk.Color)
                   Assert.Equal("", Program.ErrorsAfter(mark))
               End Sub)
    End Sub

    <Fact>
    Public Sub CleanUpWordsAndModelSummary()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("cleanup")
                   Dim mark = Program.ConsoleLines().Count
                   ' An empty model has no key points yet.
                   main.ModelSummaryToolStripMenuItem.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' A cuboid whose two blocks go to an imported solid I; one of them is then flattened.
                   Program.Cmd("cuboid.create_cuboid(A, Global, Aluminum, 0, 0, 1, 0, 1, 0, 1, False, False, , , , , True, False, 0, 0)" & vbCrLf &
                               "block.create_block(A, 0, 1, 0, 0, 2, 1, 1, False, Global)" & vbCrLf &
                               "block.move_blocks_to_solid(A, 0 1, I)" & vbCrLf &
                               "block.modify_block(I, 1, 1, 0, 0, 1, 1, 1, False)" & vbCrLf &
                               "delete0thickblks()" & vbCrLf &
                               "deleteunusedbcs()" & vbCrLf &
                               "cleanup()")
                   ' A's two blocks both move to I, so A is gone after the run, and block 1, made
                   ' zero-thick, is deleted, leaving only key 0 in I.
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   Assert.False(EMod.Solid_Exists("A"))
                   Assert.Equal({0}, Sol("I").Components.Keys.ToArray())
                   main.ModelSummaryToolStripMenuItem.PerformClick()
                   Assert.Equal("", Program.ErrorsAfter(mark))
                   ' Both summaries stay open, and the second, opened now, is the one checked.
                   Dim summaries = Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Text = "Model Summary").ToList()
                   Assert.Equal(2, summaries.Count)
                   ' One block of X length 1 is left; the trailing space stops "1" from matching
                   ' longer numbers such as 10.
                   Assert.Contains("# Blocks: 1", summaries(1).Controls(0).Text)
                   Assert.Contains("Length (X): 1 ", summaries(1).Controls(0).Text)
                   ' The summary windows are closed so they stay out of later tests.
                   summaries.ForEach(Sub(x) x.Close())
               End Sub)
    End Sub
End Class
