Imports System.IO

''' <summary>
''' Main window of ElectroFlo. It hosts the 2D/3D views and the console as MDI children, the task
''' panels as pages of TabControl (AddTab/RemoveTab), the display check boxes read by GlbDrawE and
''' the pick controls read by the views. The licence check runs before this form is loaded (see
''' ApplicationEvents.vb). TabControl lies on this window itself, anchored at the right below
''' SidePanel's display and pick controls: the layout code reads its bounds as the side area.
''' Both lie over the MDI area rather than docked beside it, so the views sized from TabControl
''' fit the MDI area's client rectangle (inside its border) and no scroll bar covers the console.
''' </summary>
Public Class MDI3D

    ''' <summary>
    ''' True while AddTab constructs a panel, so the panels' handlers can skip their work.
    ''' </summary>
    Public Initializing As Boolean = False

#Region "Start and close"

    ''' <summary>
    ''' Each step can throw; the first failure is printed to the console through User.PrintErr and
    ''' the steps after it are skipped, but the window still opens.
    ''' </summary>
    Private Sub MDI3D_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' PthGUI prefixes every external program and installed data file.
            GlbDefinition.PthGUI = My.Application.Info.DirectoryPath & "\"
            ' The preferences are read before the view windows are created: their constructors
            ' read Dock3D and DockListView.
            prefs.Load()
            ' The Recent Models menu is built from prefs.openedModels, so it needs the preferences
            ' loaded just above.
            AddRecentToMenu()
            ' The global settings are read before any model can be opened, since every later open
            ' or new model runs after Load.
            GlbXML.LoadGlobalsXML()
            ' The template written here is the file CreateNewModel copies through
            ' User.getTemplateFileName to start a new model.
            GlbXML.LoadTemplateXML()
            ' The first use of GlbFormDeclaration creates the view windows as MDI children.
            GlbFormDeclaration.CloseDisableToolStrip()
            ' The Electric Connection menu item stays disabled until ElectricalOn is called.
            ElectricalOff()
            ' With no model loaded yet, the caption shows the no-model state; OpenFile and
            ' CloseModel call this again as the model changes.
            Set_MDI_Caption()
            ' The console: its constructor makes it a child of this window.
            frmCmd.Show()
            User.PrintStartSessionComment()
            ' The start page ends where the console begins, so the console stays in view below it.
            StartPage.Height = frmCmd.Top
            ' The start page is raised over the view windows that were just created as MDI
            ' children.
            StartPage.BringToFront()
            ' In Wizard mode the wizard opens at start; ShowWizard reuses or recreates frmWizard,
            ' as the Wizard menu item does.
            If prefs.GUImode = Preferences.guiModeEnum.Wizard Then ShowWizard()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub MDI3D_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' FormClosing never sets e.Cancel, so an error in any step below is printed and the window
        ' still closes.
        Try
            ' The save prompt comes first, while the model and its session file are still open.
            PromptSaveCmod()
            GlbFile.CloseSession()
            ' The licence units are checked in again only when they were checked out.
            If TimerLicense.Enabled Then
                TimerLicense.Stop()
                ' LicenseStop is set before check-in, so a heartbeat the worker has already
                ' started, or one still pending, skips LicenseRunVB in DoWork.
                PelroliaLic.LicenseStop = True
                PelroliaLic.LicenseDoneVB()
            End If
        Catch ex As Exception
            User.PrintErr(ex, True, "")
        End Try
    End Sub

    Private Sub MDI3D_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' The views exist only once Load has run, and are laid out only while a model is open.
            If GlbModels.Count > 0 Then LayoutViews()
        Catch ex As Exception
            ' Resize also fires during start-up and close, so a layout error is reported rather
            ' than thrown out of the event.
            User.PrintErr(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Kept apart from the Resize handler, which also runs while the designer code builds the
    ''' form: the view windows are created on first use of GlbFormDeclaration.
    ''' </summary>
    Private Sub LayoutViews()
        ' size_forms lays the view windows out in the MDI area left of the tab control, and
        ' OpenGraphicWindows calls it directly.
        size_forms()
    End Sub

    ''' <summary>
    ''' Licence heartbeat: started by CheckOutHPU after a successful check.
    ''' </summary>
    Private Sub TimerLicense_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerLicense.Tick
        ' RunWorkerAsync throws while the worker is busy, so a tick that arrives during a slow
        ' heartbeat is dropped, not queued; ticks never overlap.
        If Not BackgroundWorkerLicense.IsBusy Then BackgroundWorkerLicense.RunWorkerAsync()
    End Sub

    Private Sub BackgroundWorkerLicense_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerLicense.DoWork
        ' DoWork runs on a pool thread and touches no control; LicenseStop is tested here as well
        ' because FormClosing may set it after this worker has already started.
        If Not PelroliaLic.LicenseStop Then PelroliaLic.LicenseRunVB()
    End Sub

    ''' <summary>
    ''' Started by PrintCmd after every logged command: writes the .cmod snapshot and shifts the
    ''' .undo1 to .undo5 files.
    ''' </summary>
    Private Sub BackgroundWorkerUndo_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerUndo.DoWork
        ' The snapshot is written off the UI thread; CloseModel and StepSnapshot call
        ' WaitForUndoFiles first, so they never read or delete these files while this runs.
        User.SaveUndoFiles()
    End Sub

#End Region

#Region "Model open, new and close"

    ''' <summary>
    ''' Asks for a model file and opens it, closing the current model first.
    ''' </summary>
    Public Sub OpenEFloModel()
        ' AskOpenFile adds an All Files entry after these three extensions and returns "" when the
        ' dialog is cancelled.
        Dim fileName As String = AskOpenFile("Open Model", "ElectroFlo Files (*.eflo;*.epak;*.efl)|*.eflo;*.epak;*.efl")
        ' A cancelled dialog returns before CheckOpenedModel, so the current model stays open.
        If fileName = "" Then Exit Sub
        ' The current model is closed only after a file has been chosen, so the new one is loaded
        ' alone in GlbModels.
        CheckOpenedModel()
        OpenFile(fileName, "")
    End Sub

    ''' <summary>
    ''' Opens a model file of any format OpenModelSelector reads and makes it the current model.
    ''' The second argument is not used; callers pass "".
    ''' </summary>
    Public Sub OpenFile(ByVal fileName As String, ByVal unused As String)
        ' A failure at any step skips the rest, so the file is added to the recent list and the
        ' tool strip enabled only once OpenModelSelector has read it.
        Try
            ' The start page is hidden before the read, so the console messages of a long open
            ' stay in view.
            StartPage.Hide()
            GlbFile.OpenModelSelector(fileName)
            ' The name is added to prefs.openedModels only after a successful read;
            ' AddRecentToMenu builds the Recent Models menu from that list.
            prefs.AddOpenedModel(fileName)
            GlbFormDeclaration.InitialEnableToolStrip()
            ' The views are shown and sized before FitView below, so the fit uses their final
            ' sizes.
            OpenGraphicWindows()
            ' The assembly and part button shows the part that the freshly opened model marks as
            ' current.
            SetAsmPrtButtonText()
            Set_MDI_Caption()
            GlbDrawE.FitView()
            ' The opened state becomes the first snapshot (.cmod), so the first command can be undone.
            ' It is written here rather than by BackgroundWorkerUndo, so that a command run straight
            ' after the open (a session file, a typed line) cannot enter the model while it is being
            ' serialized. The snapshots and stacks of an earlier opening are dropped, so Undo stops
            ' at the opened state.
            User.SaveUndoFiles()
            ' The deletes follow SaveUndoFiles because that call shifts older snapshots into
            ' .undo1 and up; deleting them leaves only the new .cmod.
            User.DeleteUndoFiles() : User.DeleteRedoFiles()
            UndoStack.Clear() : RedoStack.Clear() : RedoLines.Clear()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
            ' A failed open that leaves no model returns to the start page.
            If GlbModels.Count = 0 Then StartPage.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Creates a model from the template that LoadTemplateXML writes. An empty name asks for the
    ''' new model's file; the open model is closed only once the name is known.
    ''' </summary>
    Public Sub CreateNewModel(ByVal fileName As String)
        ' Callers that already know the target, such as a command, pass the name and skip the
        ' dialog.
        If fileName = "" Then
            SaveFileDialog1.Title = "New Model"
            SaveFileDialog1.Filter = "ElectroFlo Database (*.eflo)|*.eflo"
            SaveFileDialog1.FileName = ""
            ' A cancelled dialog returns before CheckOpenedModel, so nothing is closed.
            If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            ' SaveFileDialog asks before accepting an existing file by default, so overwriting it
            ' with the template below has been confirmed.
            fileName = SaveFileDialog1.FileName
        End If
        CheckOpenedModel()
        ' Overwrite is True so an existing file of that name is replaced by the template; if the
        ' copy fails the old model is already closed and the start page is showing.
        File.Copy(User.getTemplateFileName(), fileName, True)
        OpenFile(fileName, "")
    End Sub

    ''' <summary>
    ''' Offers to save the open model and closes it, so a new or opened model starts alone.
    ''' </summary>
    Public Sub CheckOpenedModel()
        ' With no model loaded there is nothing to save or close, so opening the first model skips
        ' both steps.
        If GlbModels.Count > 0 Then
            ' The prompt comes before CloseModel, which clears EMod and closes the session file.
            PromptSaveCmod()
            CloseModel()
        End If
    End Sub

    ''' <summary>
    ''' Returns the window to the no-model state.
    ''' </summary>
    Private Sub CloseModel()
        ' The snapshot of the last command is finished first: the worker serializes EMod, cleared below.
        WaitForUndoFiles()
        ' Only the task panels are closed here; the view windows are hidden further down and kept
        ' for the next model.
        GlbFormDeclaration.CloseForms()
        GlbFormDeclaration.CloseDisableToolStrip()
        ' Closing the session file stops further commands being logged to the closed model's .ses.
        GlbFile.CloseSession()
        ' GlbModels is emptied before the check boxes are cleared below: their CheckedChanged
        ' handlers test GlbModels.Count and return at once, so they do not redraw a model that is
        ' gone.
        GlbModels.Clear()
        ' SetAsmPrtButtonText and the part drop-down test EMod for Nothing, so both show an empty
        ' state after this.
        EMod = Nothing
        CurrentGeometry.Clear()
        MeshModelsDrawn.Clear()
        KeyModelsDrawn.Clear()
        ' Setting Checked raises MeshCheckBox_CheckedChanged, which exits early because no model
        ' is loaded any more.
        MeshCheckBox.Checked = False
        KeyCheckBox.Checked = False
        ' The candidate list holds surfaces, blocks or solids of the closed model, which must not
        ' be picked any more.
        PossibleComboBox.Items.Clear()
        ' The view windows are hidden, not closed; OpenGraphicWindows shows the three 2D views and
        ' the 3D view again for the next model.
        frmDraw3d_xy.Hide()
        frmDraw3d_xz.Hide()
        frmDraw3d_yz.Hide()
        frmDraw2d.Hide()
        frmDraw3D.Hide()
        AsmPrtButton.Text = ""
        ElectricalOff()
        Set_MDI_Caption()
        ' The start page returns and is raised over the hidden views, as it was after Load.
        StartPage.Show()
        StartPage.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the three 2D views and the 3D view of the current model and lays them out beside
    ''' the tab control.
    ''' </summary>
    Public Sub OpenGraphicWindows()
        ' OpenFile has already hidden the start page; this hides it again for other callers of
        ' this public method.
        StartPage.Hide()
        ' The sub-mode panels are set from the radio buttons again, because a task panel may have
        ' hidden them to fix the sub-mode.
        ObjectPanel.Visible = ObjectRadioButton.Checked
        PointPanel.Visible = PointRadioButton.Checked
        frmDraw3d_xy.Show()
        frmDraw3d_xz.Show()
        frmDraw3d_yz.Show()
        frmDraw3D.Show()
        ' Layout runs after the windows are shown, so size_forms works with visible windows.
        size_forms()
    End Sub

    Public Sub SetAsmPrtButtonText()
        ' Both EMod and its current part are tested, so the button is blank with no model or with
        ' a model that has no current part.
        If EMod IsNot Nothing AndAlso EMod.CurrentPart IsNot Nothing Then
            ' The text has the same assembly - part form as the items AsmPrtButton_DropDownOpening
            ' lists, for example an assembly Board with part Top gives "Board - Top".
            AsmPrtButton.Text = EMod.CurrentPart.AssemblyPtr.Name & " - " & EMod.CurrentPart.Name
        Else
            AsmPrtButton.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds File > Recent Models from prefs.openedModels.
    ''' </summary>
    Public Sub AddRecentToMenu()
        ' The old items are removed first, so repeated calls do not add the same models twice.
        RecentModelsToolStripMenuItem.DropDownItems.Clear()
        For Each fileName As String In prefs.openedModels
            Dim item As New ToolStripMenuItem(fileName)
            ' The click handler opens the path kept in Tag, not the item's text.
            item.Tag = fileName
            AddHandler item.Click, AddressOf RecentModel_Click
            RecentModelsToolStripMenuItem.DropDownItems.Add(item)
        Next
        ' With an empty list the menu is disabled rather than showing an empty drop-down.
        RecentModelsToolStripMenuItem.Enabled = RecentModelsToolStripMenuItem.DropDownItems.Count > 0
    End Sub

    Private Sub RecentModel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The current model is closed before the recent file is opened; if that file cannot be
            ' read, OpenFile prints the error and shows the start page, since no model is left.
            CheckOpenedModel()
            OpenFile(CStr(CType(sender, ToolStripMenuItem).Tag), "")
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Public Sub ElectricalOn()
        ' The enabling itself is done by GlbFormDeclaration.EnableElectrical.
        GlbFormDeclaration.EnableElectrical()
    End Sub

    Public Sub ElectricalOff()
        ' Only the Electric Connection menu item is switched off here; Load and CloseModel call
        ' this to return to the no-model state.
        ElectricConnectionToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' Reads a .vtr result file into the shared results and opens the results tab.
    ''' </summary>
    Public Sub ReadResults(ByVal resultFile As String)
        Try
            ' The results are read into GlbResultsE.eresult, shared by the results panels and
            ' drawing code.
            GlbResultsE.eresult.ReadVTKResults(resultFile, False, True)
            ' The plot menu items are enabled only after a read that did not throw; a failed read
            ' leaves them as they were.
            DPlotToolStripMenuItem.Enabled = True
            PlanePlotToolStripMenuItem.Enabled = True
            DrawCriticalTemperatureResultsToolStripMenuItem.Enabled = True
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Public Sub ShowWizard()
        ' A wizard closed by the user has been disposed and cannot be shown again, so a new one is
        ' built; an open one is reused with its state.
        If frmWizard Is Nothing OrElse frmWizard.IsDisposed Then frmWizard = New formWizard
        frmWizard.Show()
        ' A minimised wizard is restored before being raised.
        frmWizard.WindowState = FormWindowState.Normal
        frmWizard.BringToFront()
    End Sub

    ''' <summary>
    ''' Copies the picked objects (CurrentGeometry) into the selection box of the panel on the
    ''' selected tab. With no such panel the selection is written to the console when comment is
    ''' True.
    ''' </summary>
    Public Sub setTextBoxesWithSelections(ByVal comment As Boolean)
        ' The picks in CurrentGeometry are joined into one string, with " " as the separator.
        Dim selected As String = User.getStringOfList(CurrentGeometry, " ")
        Dim box As TextBox = Nothing
        ' With no tab pages SelectedTab is Nothing, so the caption test below is skipped and only
        ' the console fallback can apply.
        If TabControl.TabCount > 0 Then
            ' The selected page is matched by its caption against each known page's Text; a tab
            ' not listed here, such as Geometry, leaves box as Nothing.
            Select Case TabControl.SelectedTab.Text
                ' The five pages down to Voltage use the geometry-select control's region box; the
                ' surface and solid panels after them have their own text box.
                Case TabFrmTmp.Text : box = frmTmp.CtlGeomSelect1.RegionTextBox
                Case TabFrmCurrent.Text : box = frmCurrent.CtlGeomSelect1.RegionTextBox
                Case TabFrmExternalWire.Text : box = frmExternalWire.CtlGeomSelect1.RegionTextBox
                Case TabFrmPlnRth.Text : box = frmPlnRth.CtlGeomSelect1.RegionTextBox
                Case TabFrmVolt.Text : box = frmVolt.CtlGeomSelect1.RegionTextBox
                Case TabFrmHFL.Text : box = frmHFL.SurfSolTextBox
                Case TabFrmHtRg.Text : box = frmHtRg.SurfSolTextBox
                Case TabFrmCnv.Text : box = frmCnv.SurfSolTextBox
                Case TabFrmRx.Text : box = frmRx.SurfSolTextBox
                Case TabFrmFan.Text : box = frmFan.SurfSolTextBox
                Case TabFrmHeatEx.Text : box = frmHeatEx.SurfSolTextBox
                Case TabFrmVent.Text : box = frmVent.SurfSolTextBox
                ' The Solid Resistance panel takes solids only, in its txtSolids box.
                Case TabFrmSolResist.Text : box = frmSolResist.txtSolids
            End Select
        End If
        If box IsNot Nothing Then
            ' The box is overwritten, not appended to, so each pick replaces the previous
            ' selection text.
            box.Text = selected
        ElseIf comment AndAlso selected <> "" Then
            User.PrintComment("Selected: " & selected, False)
        End If
    End Sub

#End Region

#Region "File menu"

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        Try
            ' An empty name makes CreateNewModel ask for the new file.
            CreateNewModel("")
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Try
            OpenEFloModel()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Try
            ' With no model open this does nothing; otherwise the user is offered a save before
            ' the model closes.
            CheckOpenedModel()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Try
            ' With no model open EMod is Nothing, so the resulting error is printed to the console
            ' by the Catch below.
            GlbFile.SaveDatabase(EMod.FileName)
            User.PrintComment("Model saved to " & EMod.FileName, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the model under a new name and carries on with it there; the session file moves
    ''' with it.
    ''' </summary>
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        Try
            SaveFileDialog1.Title = "Save Model As"
            SaveFileDialog1.Filter = "ElectroFlo Database (*.eflo)|*.eflo"
            ' The dialog starts at the current file name.
            SaveFileDialog1.FileName = EMod.FileName
            If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            ' The old session path is taken before FileName changes, since FilePathAndName then
            ' names the new file.
            Dim oldSession As String = EMod.FilePathAndName & ".ses"
            ' The session file is closed so its content is complete on disk before it is copied
            ' and reopened under the new name.
            FileClose(FileNumber.Session)
            EMod.FileName = SaveFileDialog1.FileName
            ' The old session is copied, not moved, so it stays beside the old model; with no old
            ' session, Append mode below starts an empty one.
            If File.Exists(oldSession) Then File.Copy(oldSession, EMod.FilePathAndName & ".ses", True)
            ' Commands from now on are logged to the session file beside the new model file.
            FileOpen(FileNumber.Session, EMod.FilePathAndName & ".ses", OpenMode.Append)
            GlbFile.SaveDatabase(EMod.FileName, True)
            ' The new name goes into the recent list as if the model had been opened from there.
            prefs.AddOpenedModel(EMod.FileName)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes a copy of the model to another file; the open model keeps its own file.
    ''' </summary>
    Private Sub SaveBackupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBackupToolStripMenuItem.Click
        Try
            SaveFileDialog1.Title = "Save Backup"
            SaveFileDialog1.Filter = "ElectroFlo Database (*.eflo)|*.eflo"
            ' The default name puts "_backup" after the model's path and name, so a model at
            ' work\board suggests work\board_backup.eflo.
            SaveFileDialog1.FileName = EMod.FilePathAndName & "_backup.eflo"
            If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            ' EMod.FileName is not changed, so later saves still go to the model's own file.
            GlbXML.SaveXMLcmod(SaveFileDialog1.FileName, True)
            User.PrintComment("Backup saved to " & SaveFileDialog1.FileName, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub SaveImageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveImageToolStripMenuItem.Click
        Try
            ' One image is written per 2D view: XY, XZ and YZ.
            EUtil.printxy("")
            EUtil.printxz()
            EUtil.printyz()
            User.PrintComment("Images of the views saved next to " & EMod.FileName, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Replays a session file (.ses/.hist, or any command script) through the console, with
    ''' drawing held off until the end.
    ''' </summary>
    Private Sub PlaySessionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlaySessionToolStripMenuItem.Click
        Try
            ' A session file is console commands, which Demo mode refuses (frmCmd.CommandTextBox_KeyPress).
            If User.isNotLicensed Then
                ' The exception goes to the outer Catch, which prints this message; no file dialog
                ' is shown.
                Throw New Exception("Unable to make session calls in Demo mode. Please contact Pelrolia for a license.")
            End If
            Dim fileName As String = AskOpenFile("Play Session", "Session Files (*.ses;*.hist)|*.ses;*.hist")
            If fileName = "" Then Exit Sub
            ' UserCall splits on CRLF, so the lines are joined that way whatever the file uses.
            Dim commands As String = String.Join(vbCrLf, File.ReadAllLines(fileName))
            ' The flag stays True for the whole replay; the inner Finally clears it even when a
            ' command throws, so later typed commands are not treated as replayed.
            User.PlayingSessionFile = True
            Try
                frmCmd.UserCall(commands)
            Finally
                User.PlayingSessionFile = False
            End Try
            ' Once all the commands have run, one full redraw of every 2D window brings the views
            ' up to date.
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, True)
        Catch ex As Exception
            ' The flag is also cleared on this path, for errors that reach here outside the inner
            ' Try.
            User.PlayingSessionFile = False
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Asks for the file that a menu item reads; an empty name means the user cancelled.
    ''' </summary>
    Private Function AskOpenFile(ByVal title As String, ByVal filter As String) As String
        OpenFileDialog1.Title = title
        ' The extra entry is added after the caller's, so for "STL Files (*.stl)|*.stl" the dialog
        ' offers STL files first and All Files second.
        OpenFileDialog1.Filter = filter & "|All Files (*.*)|*.*"
        ' The name is cleared so the previous choice is not offered again in another menu's
        ' dialog.
        OpenFileDialog1.FileName = ""
        ' Callers take "" as a cancel and return without acting.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Return ""
        Return OpenFileDialog1.FileName
    End Function

    Private Sub ImportModelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportModelToolStripMenuItem.Click
        Try
            ' Unlike Open, this leaves the current model open and passes the file to EUtil.import.
            Dim file As String = AskOpenFile("Import", "ElectroFlo Files (*.eflo;*.epak)|*.eflo;*.epak")
            If file <> "" Then GlbUtilityE.EUtil.import(file)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The Import Geometry panel converts the STL named here into blocks.
    ''' </summary>
    Private Sub ImportSTLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportSTLToolStripMenuItem.Click
        Dim file As String = AskOpenFile("Import", "STL Files (*.stl)|*.stl")
        ' A cancelled dialog returns before any tab is opened.
        If file = "" Then Exit Sub
        AddTab(TabFrmImportGeom, frmImportGeom, "Import Geometry", FormEnum.ImportGeom)
        ' The format and file name are set once AddTab has opened the Import Geometry tab, on the
        ' panel frmImportGeom then refers to.
        frmImportGeom.mdlFormat = IE.ModelFormat.STL
        frmImportGeom.impFileName = file
    End Sub

    ''' <summary>
    ''' A CAD file is read into the 3D window, where the solids to convert are picked; the Import
    ''' Geometry panel then converts them.
    ''' </summary>
    Private Sub ImportCAD(ByVal format As IE.ModelFormat)
        Try
            ' The 3D window is shown first, since the CAD model is read into it and the solids are
            ' picked there.
            frmDraw3D.Show()
            ' No file is asked for here; ImportModel is given only the format.
            frmDraw3D.OGLControl.ImportModel(format)
            AddTab(TabFrmImportGeom, frmImportGeom, "Import Geometry", FormEnum.ImportGeom)
            ' Only the format is handed to the panel: unlike STL, there is no file name to pass,
            ' since the geometry already sits in the 3D window.
            frmImportGeom.mdlFormat = format
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ImportSTEPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportSTEPToolStripMenuItem.Click
        ImportCAD(IE.ModelFormat.STEP)
    End Sub

    Private Sub ImportIGESToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportIGESToolStripMenuItem.Click
        ImportCAD(IE.ModelFormat.IGES)
    End Sub

    Private Sub ImportBREPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportBREPToolStripMenuItem.Click
        ImportCAD(IE.ModelFormat.BREP)
    End Sub

    ''' <summary>
    ''' IDFImport reads the board's .EMN and .EMP files, so it is given the name without extension.
    ''' </summary>
    Private Sub ImportIDFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportIDFToolStripMenuItem.Click
        Try
            Dim file As String = AskOpenFile("Import", "IDF Board (*.emn)|*.emn")
            ' The extension and its dot are cut off: boards\main.emn has the 4-character extension
            ' ".emn", leaving boards\main.
            If file <> "" Then IDFReader.IDFImport(file.Substring(0, file.Length - Path.GetExtension(file).Length))
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ImportGerberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportGerberToolStripMenuItem.Click
        Try
            Dim file As String = AskOpenFile("Import", "Gerber Files (*.gbr;*.ger)|*.gbr;*.ger")
            ' The chosen Gerber file is passed straight to GlbGerber.ImportGerber.
            If file <> "" Then GlbGerber.ImportGerber(file)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' ODBImport asks for its layer-stack file itself.
    ''' </summary>
    Private Sub ImportLayerStackToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportLayerStackToolStripMenuItem.Click
        Try
            ' No file dialog here; the import runs entirely inside GlbGerber.ODBImport.
            GlbGerber.ODBImport()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub SplitModToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitModToolStripMenuItem.Click
        ' Like the other panel items, this opens the panel through AddTab with its tab page,
        ' panel, caption and FormEnum value.
        AddTab(TabFrmSplitModel, frmSplitModel, "Split Model", FormEnum.SplitModel)
    End Sub

    Private Sub PreferencesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreferencesToolStripMenuItem.Click
        ' No model check is made here, so Preferences can be opened with no model loaded.
        AddTab(TabFrmPrefs, frmPrefs, "Preferences", FormEnum.Prefs)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Close raises FormClosing, so the save prompt and licence check-in run as when the
        ' window's close box is used.
        Me.Close()
    End Sub

#End Region

#Region "Geometry, materials, BCs, mesh, parameters, analysis"

    Private Sub SolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SolidsToolStripMenuItem.Click
        ' The Geometry tab caption is not among those setTextBoxesWithSelections matches, so picks
        ' made while it is selected go to the console.
        AddTab(TabFrmGeom, frmGeom, "Geometry", FormEnum.Geom)
    End Sub

    Private Sub ModifyGeometryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyGeometryToolStripMenuItem.Click
        AddTab(TabFrmGeomMod, frmGeomMod, "Mod. Geometry", FormEnum.GeomMod)
    End Sub

    Private Sub BlocksToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlocksToolStripMenuItem.Click
        AddTab(TabFrmBlock, frmBlock, "Blocks", FormEnum.Block)
    End Sub

    Private Sub CoordFramesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoordFramesToolStripMenuItem.Click
        AddTab(TabFrmCoord, frmCoord, "Coordinate Frames", FormEnum.Coord)
    End Sub

    Private Sub ViasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViasToolStripMenuItem.Click
        AddTab(TabFrmVia, frmVia, "Via", FormEnum.Via)
    End Sub

    Private Sub BoardLayersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoardLayersToolStripMenuItem.Click
        AddTab(TabFrmLayer, frmLayer, "Board Layers", FormEnum.Layer)
    End Sub

    Private Sub GrpAsmPrtToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpAsmPrtToolStripMenuItem.Click
        AddTab(TabFrmGrpAsmPrt, frmGrpAsmPrt, "Grp/Asm/Part", FormEnum.GrpAsmPrt)
    End Sub

    Private Sub ModelMaterialsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModelMaterialsToolStripMenuItem.Click
        AddTab(TabFrmUmat, frmUmat, "Materials", FormEnum.Umat)
    End Sub

    Private Sub EmissivitiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmissivitiesToolStripMenuItem.Click
        AddTab(TabFrmEps, frmEps, "Emissivities", FormEnum.Eps)
    End Sub

    Private Sub MaterialLibraryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaterialLibraryToolStripMenuItem.Click
        AddTab(TabFrmMat, frmMat, "Material Library", FormEnum.Mat)
    End Sub

    Private Sub FluidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FluidsToolStripMenuItem.Click
        AddTab(TabFrmFldPrp, frmFldPrp, "Fluid", FormEnum.FldPrp)
    End Sub

    Private Sub FunctionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionsToolStripMenuItem.Click
        Try
            ' Functions go through ShowEForm rather than AddTab; errors from it are printed.
            ShowEForm(frmFunctVar, FormEnum.FunctVar)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub TablesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TablesToolStripMenuItem.Click
        AddTab(TabFrmTimeTable, frmTimeTable, "Tabular Data", FormEnum.TimeTable)
    End Sub

    Private Sub TemperatureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TemperatureToolStripMenuItem.Click
        ' Picks made while the Temperature tab is selected fill its region box through
        ' setTextBoxesWithSelections.
        AddTab(TabFrmTmp, frmTmp, "Temperature", FormEnum.Tmp)
    End Sub

    Private Sub HeatFluxToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HeatFluxToolStripMenuItem.Click
        ' The Heat Flux tab is one of the surface-or-solid pages that setTextBoxesWithSelections
        ' fills from the picks.
        AddTab(TabFrmHFL, frmHFL, "Heat Flux", FormEnum.HFL)
    End Sub

    Private Sub HeatedVolumeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HeatedVolumeToolStripMenuItem.Click
        AddTab(TabFrmHtRg, frmHtRg, "Heated Volume", FormEnum.HtRg)
    End Sub

    Private Sub ConvectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvectionToolStripMenuItem.Click
        AddTab(TabFrmCnv, frmCnv, "Convection", FormEnum.Cnv)
    End Sub

    Private Sub ConvectionRegionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvectionRegionToolStripMenuItem.Click
        AddTab(TabFrmCnvRst, frmCnvRst, "Convection Region", FormEnum.CnvRst)
    End Sub

    Private Sub RadiationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadiationToolStripMenuItem.Click
        AddTab(TabFrmRx, frmRx, "Radiation", FormEnum.Rx)
    End Sub

    Private Sub RadiationNetworkToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadiationNetworkToolStripMenuItem.Click
        AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
    End Sub

    Private Sub RadiationSurfacePickToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadiationSurfacePickToolStripMenuItem.Click
        AddTab(TabFrmRdBk, frmRdBk, "Radiation Surface Pick", FormEnum.RdBk)
    End Sub

    Private Sub RadiationPlotOptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadiationPlotOptionsToolStripMenuItem.Click
        AddTab(TabFrmRadPltOpt, frmRadPltOpt, "Radiation Plot Options", FormEnum.RadPltOpt)
    End Sub

    Private Sub ViewFactorsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewFactorsToolStripMenuItem.Click
        AddTab(TabFrmVFDisp, frmVFDisp, "View Factors", FormEnum.VFDisp)
    End Sub

    Private Sub ResistanceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResistanceToolStripMenuItem.Click
        AddTab(TabFrmPlnRth, frmPlnRth, "Resistance", FormEnum.PlnRth)
    End Sub

    Private Sub SolidResistanceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SolidResistanceToolStripMenuItem.Click
        ' The Solid Resistance page receives picks in its txtSolids box.
        AddTab(TabFrmSolResist, frmSolResist, "Solid Resistance", FormEnum.SolidResist)
    End Sub

    Private Sub VelocityToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VelocityToolStripMenuItem.Click
        AddTab(TabFrmVel, frmVel, "Velocity", FormEnum.Vel)
    End Sub

    Private Sub FanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FanToolStripMenuItem.Click
        AddTab(TabFrmFan, frmFan, "Fan", FormEnum.Fan)
    End Sub

    Private Sub VentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VentToolStripMenuItem.Click
        AddTab(TabFrmVent, frmVent, "Vent", FormEnum.Vent)
    End Sub

    Private Sub InletOutletToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InletOutletToolStripMenuItem.Click
        AddTab(TabFrmInletOutlet, frmInletOutlet, "Inlet/Outlet", FormEnum.InletOutlet)
    End Sub

    Private Sub FlowBarsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlowBarsToolStripMenuItem.Click
        AddTab(TabFrmFlowBars, frmFlowBars, "Flow Bars", FormEnum.FlowBars)
    End Sub

    Private Sub HeatExchangerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HeatExchangerToolStripMenuItem.Click
        AddTab(TabFrmHeatEx, frmHeatEx, "Heat Ex", FormEnum.HeatEx)
    End Sub

    Private Sub VoltageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoltageToolStripMenuItem.Click
        AddTab(TabFrmVolt, frmVolt, "Voltage", FormEnum.Volt)
    End Sub

    Private Sub CurrentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentToolStripMenuItem.Click
        AddTab(TabFrmCurrent, frmCurrent, "Current", FormEnum.Current)
    End Sub

    Private Sub ExternalWireToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExternalWireToolStripMenuItem.Click
        AddTab(TabFrmExternalWire, frmExternalWire, "External Wire", FormEnum.ExternalWire)
    End Sub

    ''' <summary>
    ''' The conduction regions of the electrical model (formCndPost).
    ''' </summary>
    Private Sub ElectricConnectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElectricConnectionToolStripMenuItem.Click
        ' This item stays disabled while ElectricalOff is in force; ElectricalOn enables it
        ' through GlbFormDeclaration.
        AddTab(TabFrmCndPost, frmCndPost, "Electric Connection", FormEnum.CndPost)
    End Sub

    Private Sub LinksToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinksToolStripMenuItem.Click
        AddTab(TabFrmNet, frmNet, "Link", FormEnum.Net)
    End Sub

    Private Sub NodesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NodesToolStripMenuItem.Click
        AddTab(TabFrmNode, frmNode, "Node", FormEnum.Node)
    End Sub

    Private Sub MeshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MeshToolStripMenuItem.Click
        AddTab(TabFrmMsh, frmMsh, "Mesh", FormEnum.Msh)
    End Sub

    Private Sub EditMeshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditMeshToolStripMenuItem.Click
        AddTab(TabFrmMshEdit, frmMshEdit, "Edit Mesh", FormEnum.MshEdit)
    End Sub

    Private Sub KeyPlanesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyPlanesToolStripMenuItem.Click
        AddTab(TabFrmNKey, frmNKey, "Key Planes", FormEnum.NKey)
    End Sub

    Private Sub ObjectKeysToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ObjectKeysToolStripMenuItem.Click
        AddTab(TabFrmObjKey, frmObjKey, "Object Keys", FormEnum.ObjKey)
    End Sub

    Private Sub MergeKeyPlanesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeKeyPlanesToolStripMenuItem.Click
        AddTab(TabFrmKeyOpt, frmKeyOpt, "Merge Key Planes", FormEnum.KeyOpt)
    End Sub

    Private Sub KeyMergeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyMergeToolStripMenuItem.Click
        AddTab(TabFrmKeyMerge, frmKeyMerge, "Key Merge", FormEnum.KeyMerge)
    End Sub

    Private Sub GeometryCheckToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GeometryCheckToolStripMenuItem.Click
        AddTab(TabFrmGeomCheck, frmGeomCheck, "Geometry Check", FormEnum.GeomCheck)
    End Sub

    Private Sub PlaneCheckToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlaneCheckToolStripMenuItem.Click
        AddTab(TabFrmPlaneCheck, frmPlaneCheck, "Plane Check", FormEnum.PlaneCheck)
    End Sub

    Private Sub ModelParametersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModelParametersToolStripMenuItem.Click
        ' The Model tab holds the model parameters; the solver, solution, transient, turbulence
        ' and output items below open their own pages.
        AddTab(TabFrmIni, frmIni, "Model", FormEnum.Ini)
    End Sub

    Private Sub SolverParametersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SolverParametersToolStripMenuItem.Click
        AddTab(TabFrmSolverParam, frmSolverParam, "Solver Params", FormEnum.SolverParam)
    End Sub

    Private Sub SolutionParametersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SolutionParametersToolStripMenuItem.Click
        AddTab(TabFrmSoluParam, frmSoluParam, "Solution Params", FormEnum.SoluParam)
    End Sub

    Private Sub TransientParametersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransientParametersToolStripMenuItem.Click
        AddTab(TabFrmTransParam, frmTransParam, "Transient", FormEnum.Transparam)
    End Sub

    Private Sub TurbulenceParametersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TurbulenceParametersToolStripMenuItem.Click
        AddTab(TabFrmTrbPar, frmTrbPar, "Turbulence", FormEnum.TrbPar)
    End Sub

    Private Sub OutputParametersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutputParametersToolStripMenuItem.Click
        AddTab(TabFrmOutputParam, frmOutputParam, "Output Params", FormEnum.OutputParam)
    End Sub

    Private Sub RunAnalysisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunAnalysisToolStripMenuItem.Click
        AddTab(TabFrmAnalysis, frmAnalysis, "Analysis", FormEnum.Analysis)
    End Sub

    Private Sub ModifyRunToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyRunToolStripMenuItem.Click
        AddTab(TabFrmAnalysisMod, frmAnalysisMod, "Modify Run", FormEnum.AnalysisMod)
    End Sub

    Private Sub MultiSystemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MultiSystemToolStripMenuItem.Click
        AddTab(TabFrmMultiSys, frmMultiSys, "Multi System", FormEnum.MultiSys)
    End Sub

#End Region

#Region "Results, tools, view, help"

    Private Sub ReadResultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadResultsToolStripMenuItem.Click
        Try
            Dim fileName As String = AskOpenFile("Read Results", "ElectroFlo Results (*.vtr)|*.vtr")
            ' A cancelled dialog reads nothing; ReadResults enables the plot menus only after a
            ' read that did not throw.
            If fileName <> "" Then ReadResults(fileName)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub PlanePlotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlanePlotToolStripMenuItem.Click
        ' The plane-plot item is enabled by ReadResults once results have been read.
        AddTab(TabFrmResults, frmResults, "Results", FormEnum.Results)
    End Sub

    Private Sub DPlotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DPlotToolStripMenuItem.Click
        AddTab(TabFrmResults3D, frmResults3D, "3D Results", FormEnum.Results3D)
    End Sub

    Private Sub DrawCriticalTemperatureResultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawCriticalTemperatureResultsToolStripMenuItem.Click
        Try
            ' The critical-temperature drawing is done by EUtil.drawcritical; errors are printed.
            EUtil.drawcritical()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub RegionResultToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegionResultToolStripMenuItem.Click
        AddTab(TabFrmRegionResult, frmRegionResult, "Region Result", FormEnum.RegionResult)
    End Sub

    Private Sub PlanarRegionResultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlanarRegionResultsToolStripMenuItem.Click
        AddTab(TabFrmPlanarResults, frmPlanarResults, "Planar Results", FormEnum.PlanarResults)
    End Sub

    Private Sub VolumetricRegionResultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VolumetricRegionResultsToolStripMenuItem.Click
        AddTab(TabFrmVolumetricResults, frmVolumetricResults, "Volumetric Results", FormEnum.VolumetricResults)
    End Sub

    Private Sub SensorsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SensorsToolStripMenuItem.Click
        AddTab(TabFrmHst, frmHst, "Sensors", FormEnum.Hst)
    End Sub

    Private Sub UnitsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnitsToolStripMenuItem.Click
        AddTab(TabFrmUnits, frmUnits, "Units", FormEnum.Units)
    End Sub

    Private Sub CleanupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CleanupToolStripMenuItem.Click
        Try
            EUtil.cleanup()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DeleteUnusedBCsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteUnusedBCsToolStripMenuItem.Click
        Try
            EUtil.deleteunusedbcs()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub RegionFillToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegionFillToolStripMenuItem.Click
        Try
            EUtil.regionfill()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub RegionBCsToGeometryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegionBCsToGeometryToolStripMenuItem.Click
        Try
            EUtil.regtogeom()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ModelSummaryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModelSummaryToolStripMenuItem.Click
        Try
            EUtil.modelsummary()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ExportMuSESToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportMuSESToolStripMenuItem.Click
        AddTab(TabFrmExportMuSES, frmExportMuSES, "Export MuSES", FormEnum.ExportMuSES)
    End Sub

    Private Sub ParaviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParaviewToolStripMenuItem.Click
        AddTab(TabFrmParaview, frmParaview, "Paraview", FormEnum.Paraview)
    End Sub

    Private Sub ListviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListviewToolStripMenuItem.Click
        Try
            ' Closing the list view disposes it; the new one restores the tree checks the closed one
            ' saved in FormClosed.
            If frmListview.IsDisposed Then frmListview = New FormListView
            ' An open list view is shown and raised again rather than replaced.
            frmListview.Show()
            frmListview.BringToFront()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub MemberDisplayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MemberDisplayToolStripMenuItem.Click
        Try
            ' The member display goes through ShowEForm, not AddTab.
            ShowEForm(frmSelection, FormEnum.Selection)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub FitViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FitViewToolStripMenuItem.Click
        Try
            ' The same fit as the Reset tool-strip button.
            FitView()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ShowAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAllToolStripMenuItem.Click
        Try
            EUtil.showall()
            ' The redraw follows the visibility change, so the views show the new state at once.
            EUtil.draw()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub HideAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideAllToolStripMenuItem.Click
        Try
            EUtil.hideall()
            ' As with Show All, visibility changes first and the redraw follows.
            EUtil.draw()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorToolStripMenuItem.Click
        AddTab(TabFrmColor, frmColor, "Color", FormEnum.Color)
    End Sub

    Private Sub ColorByMaterialToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorByMaterialToolStripMenuItem.Click
        AddTab(TabFrmColorMaterial, frmColorMaterial, "Color by Material", FormEnum.ColorMaterial)
    End Sub

    Private Sub ColorByPartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorByPartToolStripMenuItem.Click
        AddTab(TabFrmColorPart, frmColorPart, "Color by Part", FormEnum.ColorPart)
    End Sub

    Private Sub ColorByAssemblyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorByAssemblyToolStripMenuItem.Click
        AddTab(TabFrmColorAssembly, frmColorAssembly, "Color by Assembly", FormEnum.ColorAssembly)
    End Sub

    Private Sub ColorKeyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorKeyToolStripMenuItem.Click
        Try
            ShowEForm(frmColorKey, FormEnum.ColorKey)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub SpectrumControlToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpectrumControlToolStripMenuItem.Click
        AddTab(TabFrmSpectrumControl, frmSpectrumControl, "Spectrum Control", FormEnum.SpectrumControl)
    End Sub

    Private Sub WizardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WizardToolStripMenuItem.Click
        Try
            ShowWizard()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        Try
            ' Any error from the version check is printed to the console.
            CheckVersionIsUpToDate()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub FeatureIssueRequestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeatureIssueRequestToolStripMenuItem.Click
        MsgBox("Please send feature requests and issues to Pelrolia support.", MsgBoxStyle.Information, "Feature/Issue Request")
    End Sub

    Private Sub LicenseInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LicenseInformationToolStripMenuItem.Click
        ' The licence type reported by User.GetLicenseType is shown in a message box.
        MsgBox("License: " & User.GetLicenseType(), MsgBoxStyle.Information, "License Information")
    End Sub

#End Region

#Region "Tool strip"

    ''' <summary>
    ''' Steps back to the previous snapshot: .undo1 becomes the current .cmod and the current one
    ''' goes to .redo1 (the SaveUndoFiles files).
    ''' </summary>
    Private Sub UndoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoButton.Click
        ' The snapshot files hold the state; the stacks only supply the command name reported on
        ' the console.
        StepSnapshot(".undo", ".redo", UndoStack, RedoStack, "Undo")
    End Sub

    Private Sub RedoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoButton.Click
        ' Redo is Undo with the extensions and stacks swapped: .redo1 becomes the current .cmod
        ' and the current one goes to .undo1.
        StepSnapshot(".redo", ".undo", RedoStack, UndoStack, "Redo")
    End Sub

    ''' <summary>
    ''' Makes the newest fromExt snapshot the current .cmod, keeps the current one as the newest
    ''' toExt snapshot, moves the command between the stacks and reloads the model. Undo moves the
    ''' step's console lines (those after the previous UndoIndices entry) out of the console list
    ''' and the .ses into RedoLines; Redo puts them back.
    ''' </summary>
    Private Sub StepSnapshot(ByVal fromExt As String, ByVal toExt As String, ByVal fromStack As Stack(Of String), ByVal toStack As Stack(Of String), ByVal label As String)
        Try
            ' The path is taken before ReloadSnapshot replaces EMod; for a model at work\board the
            ' files are work\board.cmod, work\board.undo1 and so on.
            Dim filePath As String = EMod.FilePathAndName
            ' The worker may still be writing .cmod or shifting .undo files; the copies below must
            ' not overlap with it.
            WaitForUndoFiles()
            ' With no snapshot left the message reads "Nothing to undo" or "Nothing to redo"; it
            ' is printed by the Catch and nothing changes.
            If Not File.Exists(filePath & fromExt & "1") Then Throw New Exception("Nothing to " & label.ToLower)
            ' The other side is shifted up first so its slot 1 is free for the current state.
            ShiftFiles(filePath, toExt)
            File.Copy(filePath & ".cmod", filePath & toExt & "1", True)
            ' The newest snapshot on this side becomes the current state that ReloadSnapshot
            ' reads.
            File.Copy(filePath & fromExt & "1", filePath & ".cmod", True)
            ' Slots 2 to 5 move down one place; where a higher slot is missing the lower one is
            ' deleted, so with .undo1 to .undo3 present, .undo2 and .undo3 become .undo1 and
            ' .undo2 and .undo3 and .undo4 are removed.
            For i As Integer = 1 To 4
                If File.Exists(filePath & fromExt & (i + 1)) Then
                    File.Copy(filePath & fromExt & (i + 1), filePath & fromExt & i, True)
                Else
                    File.Delete(filePath & fromExt & i)
                End If
            Next
            ' Slot 5 was copied into slot 4 above if it existed, so it is emptied here;
            ' File.Delete does not throw for a missing file.
            File.Delete(filePath & fromExt & "5")
            Dim cmd As String = ""
            ' The stack may be empty while files remain, for example after several steps back, so
            ' cmd stays "" and the message shows only the label.
            If fromStack.Count > 0 Then
                cmd = fromStack.Pop()
                toStack.Push(cmd)
            End If
            ' The model is reloaded before the console list is edited, so a failed reload leaves
            ' the console lines as they were.
            ReloadSnapshot(filePath)
            ' lstCommands_ is used in place, so the removals and additions below change the
            ' console's own list.
            Dim lines = User_Functions.lstCommands_
            If fromExt = ".undo" Then
                ' UndoIndices holds the index of the last console line of each logged step; the
                ' top entry ends the step being undone.
                Dim last As Integer = UndoIndices.Peek()
                ' The bottom entry is never popped and acts as a floor: undoing past it gives
                ' first = last + 1, an empty range, so no lines move.
                If UndoIndices.Count > 1 Then UndoIndices.Pop()
                Dim first As Integer = UndoIndices.Peek() + 1
                RedoLines.Push(lines.GetRange(first, last - first + 1))
                lines.RemoveRange(first, last - first + 1)
            ElseIf RedoLines.Count > 0 Then
                lines.AddRange(RedoLines.Pop())
                UndoIndices.Push(lines.Count - 1)
            End If
            ' The session file is closed, rewritten from the console list and reopened for
            ' appending, so the .ses lists the same commands as the console after each step.
            FileClose(FileNumber.Session)
            File.WriteAllLines(filePath & ".ses", lines.Select(Function(c) c.str))
            FileOpen(FileNumber.Session, filePath & ".ses", OpenMode.Append)
            User.PrintComment(label & ": " & cmd, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub WaitForUndoFiles()
        ' IsBusy is cleared by the worker's completion, which BackgroundWorker posts to this UI
        ' thread; the loop keeps handling messages through User.DoEvents while it waits.
        While BackgroundWorkerUndo.IsBusy
            User.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' Moves ext1..ext4 one place up (ext5 is dropped) so ext1 is free.
    ''' </summary>
    Private Sub ShiftFiles(ByVal filePath As String, ByVal ext As String)
        ' Copying from the top down keeps each file intact: going upward would copy ext1 into
        ' ext2, then that copy into ext3, and so on; missing slots are skipped.
        For i As Integer = 4 To 1 Step -1
            If File.Exists(filePath & ext & i) Then File.Copy(filePath & ext & i, filePath & ext & (i + 1), True)
        Next
    End Sub

    ''' <summary>
    ''' Replaces the current model with the .cmod snapshot (GlbFile.OpenCmodFile).
    ''' </summary>
    Private Sub ReloadSnapshot(ByVal filePath As String)
        ' The old model object is taken out of GlbModels before OpenCmodFile loads the snapshot
        ' and sets EMod, which the next lines use.
        GlbModels.Remove(EMod)
        GlbFile.OpenCmodFile(filePath & ".cmod")
        ' The reloaded state need not match the saved model file, so the model is marked changed.
        EMod.Changed = True
        Set_MDI_Caption()
        ' A snapshot can differ in geometry, so every 2D window is redrawn as a geometry change.
        Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, True)
    End Sub

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        Try
            ' Reset and the Fit View menu item both call FitView.
            FitView()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub RefreshButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshButton.Click
        Try
            ' The views are redrawn without any change to the model or the view.
            EUtil.draw()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Zooms each 2D view on its centre: in to the middle half, out to twice the area.
    ''' </summary>
    Private Sub ZoomInButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomInButton.Click
        Try
            ' A factor of 0.5 on a 400 by 300 view gives the rectangle at 100, 75 of size 200 by
            ' 150, the centred middle half of each side.
            ZoomViews(0.5)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ZoomOutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomOutButton.Click
        Try
            ' A factor of 2 on a 400 by 300 view gives the rectangle at -200, -150 of size 800 by
            ' 600, twice each side around the same centre.
            ZoomViews(2.0)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ZoomViews(ByVal factor As Double)
        Dim w, h As Integer
        w = frmDraw3d_xy.PicBox.Width : h = frmDraw3d_xy.PicBox.Height
        ' Offset and size are computed from the view size, so the rectangle stays centred; CInt
        ' rounds half-values to the even integer.
        XYZoom(CInt(w * (1 - factor) / 2), CInt(h * (1 - factor) / 2), CInt(w * factor), CInt(h * factor))
        w = frmDraw3d_xz.PicBox.Width : h = frmDraw3d_xz.PicBox.Height
        XZZoom(CInt(w * (1 - factor) / 2), CInt(h * (1 - factor) / 2), CInt(w * factor), CInt(h * factor))
        w = frmDraw3d_yz.PicBox.Width : h = frmDraw3d_yz.PicBox.Height
        YZZoom(CInt(w * (1 - factor) / 2), CInt(h * (1 - factor) / 2), CInt(w * factor), CInt(h * factor))
        ' Only the view changed, so the model is redrawn as a view change, not a geometry change.
        Draw_Model(DrawEnum.View_Change, True, Draw2DWindow.All, False)
    End Sub

    ''' <summary>
    ''' Lists the loaded models; picking one makes it the current model.
    ''' </summary>
    Private Sub ModelManagerButton_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModelManagerButton.DropDownOpening
        ' The list is rebuilt on each opening, so it follows models loaded or closed since the
        ' last one.
        ModelManagerButton.DropDownItems.Clear()
        For Each mdl As EModel In GlbModels
            Dim item As New ToolStripMenuItem(mdl.ToString())
            item.Tag = mdl
            ' The current model is marked with a check.
            item.Checked = mdl Is EMod
            ModelManagerButton.DropDownItems.Add(item)
        Next
    End Sub

    Private Sub ModelManagerButton_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ModelManagerButton.DropDownItemClicked
        Try
            Dim mdl As EModel = CType(e.ClickedItem.Tag, EModel)
            ' Picking the current model does nothing; otherwise the current model is switched, the
            ' dependent state updated, and the part button set from the new model's current part.
            If mdl IsNot EMod Then
                User.Set_CMod(mdl)
                User.ModelSwitchChanges()
                SetAsmPrtButtonText()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Lists the parts of the current model; picking one makes it the current part.
    ''' </summary>
    Private Sub AsmPrtButton_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles AsmPrtButton.DropDownOpening
        AsmPrtButton.DropDownItems.Clear()
        ' With no model open the drop-down stays empty.
        If EMod Is Nothing Then Exit Sub
        For Each asm As GlbAssembly.Assembly In EMod.Assemblies
            For Each prt As GlbAssembly.PaRtE In asm.PaRts
                Dim item As New ToolStripMenuItem(asm.Name & " - " & prt.Name)
                item.Tag = prt
                ' The current part of the current model is marked with a check.
                item.Checked = prt Is EMod.CurrentPart
                AsmPrtButton.DropDownItems.Add(item)
            Next
        Next
    End Sub

    Private Sub AsmPrtButton_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles AsmPrtButton.DropDownItemClicked
        Try
            ' The part comes from the item's Tag; User.PartSwitchChanges then updates the state
            ' that depends on it.
            User.Set_CPart(CType(e.ClickedItem.Tag, GlbAssembly.PaRtE))
            User.PartSwitchChanges()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "Display check boxes and pick controls"

    ''' <summary>
    ''' The BC check boxes and the grid check box are read by Draw_BCs and Draw_Grid; a change
    ''' only redraws.
    ''' </summary>
    Private Sub DisplayCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridCheckBox.CheckedChanged, TempCheckBox.CheckedChanged, _
            HeatFluxCheckBox.CheckedChanged, HeatedVolCheckBox.CheckedChanged, ConvectionCheckBox.CheckedChanged, AmbRadCheckBox.CheckedChanged, _
            PointSourceCheckBox.CheckedChanged, VelocityCheckBox.CheckedChanged, PlaneResistCheckBox.CheckedChanged, CurrentCheckBox.CheckedChanged, _
            VoltageCheckBox.CheckedChanged
        Try
            ' The guard covers designer set-up and CloseModel, when no model is loaded; toggling a
            ' box only redraws the non-geometry objects.
            If GlbModels.Count > 0 Then Draw_Model(DrawEnum.Non_Geom_Obj_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The mesh and key planes are drawn for the models listed in MeshModelsDrawn and
    ''' KeyModelsDrawn.
    ''' </summary>
    Private Sub MeshCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MeshCheckBox.CheckedChanged
        Try
            If GlbModels.Count = 0 Then Exit Sub
            ' The list is rebuilt from every loaded model: checking covers all of them, for
            ' example both of two open models, and unchecking empties it.
            MeshModelsDrawn.Clear()
            If MeshCheckBox.Checked Then MeshModelsDrawn.AddRange(GlbModels)
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub KeyCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KeyCheckBox.CheckedChanged
        Try
            If GlbModels.Count = 0 Then Exit Sub
            ' Key planes follow the same rule as the mesh: all loaded models or none.
            KeyModelsDrawn.Clear()
            If KeyCheckBox.Checked Then KeyModelsDrawn.AddRange(GlbModels)
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Object and Point picking show their sub-mode panels; a panel may hide them again to fix
    ''' the sub-mode. Any change drops a half-made length or point pick.
    ''' </summary>
    Private Sub PickRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ObjectRadioButton.CheckedChanged, _
            SurfaceRadioButton.CheckedChanged, LengthRadioButton.CheckedChanged, PointRadioButton.CheckedChanged
        Try
            ' The panels are set on every change, including a model-less start, so they always
            ' match the checked buttons.
            ObjectPanel.Visible = ObjectRadioButton.Checked
            PointPanel.Visible = PointRadioButton.Checked
            ' The views are left alone until a model is open (this also runs while the designer
            ' code builds the form, before the view windows exist).
            If GlbModels.Count > 0 Then PickModeChanged(sender Is SurfaceRadioButton)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub PickModeChanged(ByVal surfaceChanged As Boolean)
        ' Each radio change raises CheckedChanged twice, for the button unchecked and the one
        ' checked, so this runs twice per change.
        ResetPointClick()
        ' The 3D view picks faces in surface mode and solids otherwise, as formDraw3D.Draw sets.
        If surfaceChanged Then
            ' surfaceChanged is True both when Surface is checked and when it is unchecked, so
            ' leaving surface mode returns the 3D view to solid picking.
            If SurfaceRadioButton.Checked Then
                frmDraw3D.OGLControl.SelectionMode("FACE")
            Else
                frmDraw3D.OGLControl.SelectionMode("SOLID")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picking another candidate in the list selects it instead of the one clicked.
    ''' </summary>
    Private Sub PossibleComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles PossibleComboBox.SelectionChangeCommitted
        Try
            Dim item As Object = PossibleComboBox.SelectedItem
            ' Surfaces and blocks are selected by their ToString text and solids by Name; items of
            ' any other type are ignored.
            If TypeOf item Is GlbSurface.Surface Then
                Select_Surface(item.ToString(), True)
            ElseIf TypeOf item Is GlbBlk.Block Then
                Select_Block(item.ToString(), True)
            ElseIf TypeOf item Is GlbGeom.Solid Then
                Select_Solid(CType(item, GlbGeom.Solid).Name, True)
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub txtNotify_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNotify.Leave
        ' The notice box hides itself once focus leaves it.
        txtNotify.Hide()
    End Sub

#End Region

End Class
