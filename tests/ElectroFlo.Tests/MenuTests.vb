Imports ElectroFlo.GlbModelE

Public Class MenuTests
    ''' <summary>
    ''' With a model open, every item of the main window's menus runs its job without printing an
    ''' error, and the panel items open their tabs. Left out: Exit (ends the program), New, Close and the
    ''' recent models (end the model the others need) and Check For Updates (asks the vendor's server).
    ''' </summary>
    <Fact>
    Public Sub EveryMenuItemRunsItsJobWithoutAnError()
        Ui.Run(Sub()
                   Dim main = Program.Main()
                   Dim file = Program.NewModel("menus")
                   Program.Cmd("cuboid.create_cuboid(box1, Global, Aluminum, 0, 0, 1, 0, 2, 0, 3, False, False, 0, , , , True, False, 0, 0)")
                   Dim skip = {main.ExitToolStripMenuItem, main.NewToolStripMenuItem, main.CloseToolStripMenuItem, main.RecentModelsToolStripMenuItem, main.CheckForUpdatesToolStripMenuItem}
                   Dim leaves As New List(Of ToolStripMenuItem)
                   Dim collect As Action(Of ToolStripItemCollection) = Sub(items)
                                                                         For Each item In items.OfType(Of ToolStripMenuItem)()
                                                                             If skip.Contains(item) Then Continue For
                                                                             If item.DropDownItems.Count > 0 Then collect(item.DropDownItems) Else leaves.Add(item)
                                                                         Next
                                                                     End Sub
                   collect(main.MenuStrip.Items)
                   Dim windows = Application.OpenForms.Cast(Of Form)().ToList()
                   Dim mark = Program.ConsoleLines().Count
                   For Each item In leaves
                       Assert.True(item.Enabled OrElse Not item.Visible, item.Text)
                       item.PerformClick()
                       Application.DoEvents()
                       Assert.True(Program.ErrorsAfter(mark) = "", item.Text & ": " & Program.ErrorsAfter(mark))
                   Next
                   Assert.Equal(file, GlbModels.Single().FileName)
                   Assert.True(main.TabControl.TabCount >= 40, CStr(main.TabControl.TabCount))
                   ' The windows the items opened beside the main window (summaries, tables) are closed again.
                   For Each w In Application.OpenForms.Cast(Of Form)().Except(windows).Where(Function(f) Not f.IsMdiChild).ToList()
                       w.Close()
                   Next
               End Sub)
    End Sub
End Class
