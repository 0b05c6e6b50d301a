Imports ElectroFlo.GlbModelE

Public Class StartTests
    <Fact>
    Public Sub MainWindowLoadsConsoleAndStartPageThenNewCreatesAModel()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Assert.Contains("ElectroFlo", main.Text)
                   Assert.True(GlbDefinition.PthGUI.EndsWith("\"))
                   Assert.Same(main, ElectroFlo.My.MyProject.Forms.frmCmd.MdiParent)
                   main.CheckOpenedModel()
                   Assert.False(main.SaveToolStripMenuItem.Enabled)
                   Dim file = Program.NewModel("start")
                   Assert.NotNull(EMod)
                   Assert.Equal(1, GlbModels.Count)
                   Assert.True(main.SaveToolStripMenuItem.Enabled)
               End Sub)
    End Sub
End Class
