Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbFormDeclaration

''' <summary>
''' Materials and the material library, and fluids and the model's fluid.
''' </summary>
Public Class MaterialTests

    ' A library material goes into the model from the Material Library panel, a material made
    ' for model and library (perm 2) lands in globals.xml until the panel deletes it, and the
    ' emissivity panel changes the model material.
    <Fact>
    Public Sub LibraryPanelAddsToModelCommandAddsToLibraryAndEmissivityPanelApplies()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("matlibrary")
                   Dim globalsFile = User.getGlobalsFileName
                   Dim mark = Program.ConsoleLines().Count
                   main.MaterialLibraryToolStripMenuItem.PerformClick()
                   frmMat.Cbomat.SelectedItem = "Copper"
                   Assert.Equal("8933", frmMat.RhoTextBox.Text)
                   frmMat.AddButton.PerformClick()
                   Dim copper = EMod.Materials_Model.Cast(Of GlbMat.MaterialE).Single(Function(m) m.Name = "Copper")
                   Assert.Equal(401.0, copper.TempDepProps.Single().Kx)
                   Assert.Equal(0.05F, copper.Emissivity)

                   Program.Cmd("material.create_material(Paint, 0, 0, 1200, 1, 0, 20, paint, 2, [20 1000 0.2 0.2 0.2], Gray, 0.9)")
                   Assert.Contains(EMod.Materials_Model.Cast(Of GlbMat.MaterialE), Function(m) m.Name = "Paint")
                   Assert.Contains("<name>Paint</name>", File.ReadAllText(globalsFile))
                   main.MaterialLibraryToolStripMenuItem.PerformClick()
                   frmMat.Cbomat.SelectedItem = "Paint"
                   frmMat.DeleteButton.PerformClick()
                   Assert.DoesNotContain("Paint", frmMat.Cbomat.Items.Cast(Of String))
                   Assert.DoesNotContain("<name>Paint</name>", File.ReadAllText(globalsFile))

                   AddTab(TabFrmEps, frmEps, "Emissivity", FormEnum.Eps)
                   frmEps.MatListBox.SelectedItem = copper
                   frmEps.EmissivityTextBox.Text = "0.6"
                   frmEps.ApplyButton.PerformClick()
                   Assert.Equal(0.6F, copper.Emissivity)
                   Assert.Equal("", Program.ErrorsAfter(mark))

                   ' A model material renamed for model and library (perm 2) to a library name that is not
                   ' the last entry replaces that entry and adds no second one.
                   Program.Cmd("material.create_material(Lacquer, 0, 0, 1100, 1, 0, 20, lacquer, 1, [20 1500 0.2 0.2 0.2], Gray, 0.9)" & vbCrLf &
                               "material.create_material(Enamel, 0, 0, 1300, 1, 0, 20, enamel, 1, [20 1400 0.3 0.3 0.3], Gray, 0.9)" & vbCrLf &
                               "material.create_material(Gloss, 0, 0, 1000, 1, 0, 20, gloss, 0, [20 1000 0.1 0.1 0.1], Gray, 0.9)" & vbCrLf &
                               "material.modify_material(Gloss, Lacquer, 0, 0, 1000, 1, 0, 20, gloss, 2, [20 1000 0.1 0.1 0.1], Gray, 0.9)")
                   Assert.Equal(1000.0, GlbMat.Materials.Single(Function(m) m.Name = "Lacquer").Rho)
                   ' Library deletes by command, with the library panel never opened in the session, reach globals.xml.
                   Dim libraryPanel = frmMat
                   frmMat = Nothing
                   Program.Cmd("material.delete_perm_material(Lacquer)" & vbCrLf & "material.delete_perm_material(Enamel)")
                   frmMat = libraryPanel
                   Assert.DoesNotContain("<name>Lacquer</name>", File.ReadAllText(globalsFile))
                   Assert.DoesNotContain("<name>Enamel</name>", File.ReadAllText(globalsFile))
                   ' A steady model material with no density is modified as it was created.
                   Program.Cmd("material.create_material(Matte, 0, 0, , 1, 0, 20, matte, 0, [20 1000 0.1 0.1 0.1], Gray, 0.9)" & vbCrLf &
                               "material.modify_material(Matte, Matte, 0, 0, , 1, 0, 20, matte, 0, [20 1000 0.4 0.4 0.4], Gray, 0.9)")
                   Assert.Equal(0.4, EMod.Materials_Model.Cast(Of GlbMat.MaterialE).Single(Function(m) m.Name = "Matte").TempDepProps(0).Kx)
                   Assert.Equal("", Program.ErrorsAfter(mark))
               End Sub)
    End Sub

    ' The Fluid panel makes a user fluid the model's own (kept out of the library), then picks
    ' Air back from the library; the fluid words create and delete a library fluid.
    <Fact>
    Public Sub FluidPanelSetsUserAndLibraryFluidsAndFluidWordsCreateAndDelete()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Program.NewModel("fluids")
                   Dim mark = Program.ConsoleLines().Count
                   main.FluidsToolStripMenuItem.PerformClick()
                   With frmFldPrp
                       .UserRadioButton.Checked = True
                       .NameTextBox.Text = "Water"
                       For Each c In {"20", "998", "4182", "0.6", "0.001", "0.0002"}.Select(Function(v, i) New With {v, i})
                           .setCell(2, c.i + 1, c.v)
                       Next
                       .SelectButton.PerformClick()
                   End With
                   Assert.Equal("Water", EMod.Fluid_Current.Name)
                   Assert.Equal(998.0F, EMod.Fluid_Current.FluidProps.Single().Rho)
                   Assert.Equal("Water", EMod.Fluid_CurrentMaterial.Name)
                   Assert.DoesNotContain(GlbMat.Fluids, Function(f) f.Name = "Water")

                   frmFldPrp.LibraryRadioButton.Checked = True
                   frmFldPrp.cbofluid.SelectedItem = GlbMat.Fluids.Single(Function(f) f.Name = "Air")
                   frmFldPrp.SelectButton.PerformClick()
                   Assert.Equal("Air", EMod.Fluid_Current.Name)
                   Assert.Equal(1, EMod.Fluid_Current.UserSw)

                   Program.Cmd("fluid.create_fluid(Oil, [20 870 1900 0.14 0.05 0.0007])" & vbCrLf & "fluid.delete_fluid(Oil)")
                   Assert.DoesNotContain(GlbMat.Fluids, Function(f) f.Name = "Oil")
                   Assert.Equal("", Program.ErrorsAfter(mark))
               End Sub)
    End Sub

End Class
