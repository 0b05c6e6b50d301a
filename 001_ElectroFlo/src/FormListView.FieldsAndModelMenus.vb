Imports System.IO
Imports VB = Microsoft.VisualBasic
Partial Public Class FormListView
    Inherits System.Windows.Forms.Form
    ' This class combines some of the aspects of FrmGeomSelect in the previous implementation
    ' However, this class will handles our list views
    ' It will also use a common buttons across the subclasses which will be less clutter

    ' Column definitions 1=Name; 2=Include; 3=Hide; 4=RegionID; 5=Group_Name; 6=UnitName; 
    ' 7=Type_Name; 8=Res_Type; 9=Mat_."Bulk Density"; 10=Solve Heat; 11=BlockName
    Private ComboModifying As Boolean = False 'used by DropDown so we don't recurse 
    ' Note that TableRows had to be created because without this, loading the table was very slow.
    Private TableRows As New Dictionary(Of String, XPTable.Models.Row)
    Private blnCheckedAny As Boolean = False
    Private Load_ListViewError As Boolean = False
    Private newValue As String = ""

#Region "Context Menu"

    ' Prior versions had a context menu within the object.  I have decided that all functionality should
    ' be placed in the Toolstrip and the context menu only contain those items that are selected
    ' This way we have a consistent menu used throughout the application
    ' Therefore the following subroutines which used to be contained in the table.contextmenu
    ' are no longer needed, but were rather contained in the toolstrip
    ' 1/19/2011

    Private Sub HideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideToolStripMenuItem.Click
        ' 4/18/2013 hide; unhide; show only selected; include; unincluded; etc need to be applied to ALL
        '  geometry objects -- solids / bcs / links !!
        ' Simply hiding the solids is not the correct way to go at it.
        ' Therefore, in one function, call logic to hide all as needed for solids / links / bcs
        Try
            ' Hiding covers solids, boundary conditions and links together, not solids alone.
            makeVisible(False)
            ' Redraw, then reload the check boxes so the table reflects the new hidden state.
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ShowOnlySelectedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowOnlySelectedToolStripMenuItem.Click
        Try
            ' Everything is hidden first so that makeVisible(True) leaves only the selection
            ' shown.
            For Each solid As Solid In EMod.Solids
                solid.SetHidden(True)
            Next
            For Each bc As BC In EMod.BCs_List
                bc.Hidden = True
            Next
            For Each lnk As Link In EMod.Links.Values
                lnk.SetHidden(True)
            Next
            makeVisible(True)
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub


    Private Sub IncludeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeToolStripMenuItem.Click
        Try
            makeIncluded(True)
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub UnincludeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnincludeToolStripMenuItem.Click
        Try
            makeIncluded(False)
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub IncludeAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IncludeAllToolStripMenuItem.Click
        Try
            ' Prior versions had the context menu include all / unincluded all
            'The context menu was removed from the class on 1/19/2011 and added to toolstrip from form declaration
            For Each solid As Solid In EMod.Solids
                solid.SetInclude(True)
            Next
            For Each bc As BC In EMod.BCs_List
                bc.Include = True
            Next
            For Each lnk As Link In EMod.Links.Values
                lnk.SetInclude(True)
            Next
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub SelectAll()
        ' Selects every cell from the first row and column to the last, then focuses the table so
        ' the selection is shown.
        Table1.TableModel.Selections.SelectCells(0, 0, Table1.TableModel.Rows.Count - 1, Table1.ColumnCount - 1)
        Table1.Focus()
    End Sub
    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        Try
            SelectAll()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        ' Note that tableRows is being fouled up with missing items...
        Try
            Dim s As String = getTypeNameStrOfSelected()
            ' MsgBox returns a MsgBoxResult, which is stored here as a Short.
            Dim reply As Short = MsgBox("Are you sure you would like to delete the selected objects?  " & s, MsgBoxStyle.YesNo, "Delete Selected Objects?")
            If reply = MsgBoxResult.Yes Then
                ' The same type and name string shown in the prompt drives the model deletion, so
                ' the user confirms exactly what is removed.
                EUtil.deleteobjects(s)
                ' Need to remove the geometry from the list view
                For i As Integer = CInt(Me.Table1.SelectedItems.Length - 1) To 0 Step -1
                    Dim row As XPTable.Models.Row = Me.Table1.SelectedItems(i)
                    Me.Table1.TableModel.Rows.Remove(row)
                Next
                ' The deleted objects must not stay in the current geometry selection.
                CurrentGeometry.Clear()
                Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    'The following routines from prior edition show up in the toolstrip instead of context menu
    'Therefore when the toolstrip was dropped from each form, handles command added here instead
    Private Sub TemperatureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TemperatureToolStripMenuItem.Click
        Try
            Dim selectedSolids As List(Of Solid) = getSelectedSolids()
            Dim txtSelected As String = ""
            For Each solid As Solid In selectedSolids
                txtSelected &= solid.Name & " "
            Next
            ' Names are joined by spaces, and the trailing one is trimmed.
            txtSelected = txtSelected.TrimEnd(" ")

            AddTab(TabFrmTmp, frmTmp, "Temperature", FormEnum.Tmp)
            ' The create and associate options are set after AddTab, so they apply to the tab just
            ' opened.
            frmTmp.CreateRadioButton.Checked = True
            frmTmp.AssocRadioButton.Checked = True

            ' The space-separated solid names fill the region box. It is empty when no solids are
            ' selected.
            frmTmp.CtlGeomSelect1.RegionTextBox.Text = txtSelected

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub PowerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerToolStripMenuItem.Click
        Try
            Dim selectedSolids As List(Of Solid) = Me.getSelectedSolids()
            Dim txtSelected As String = ""

            For Each solid As Solid In selectedSolids
                txtSelected &= solid.Name & " "
            Next
            txtSelected = txtSelected.TrimEnd(" ")

            AddTab(TabFrmHtRg, frmHtRg, "Heated Volume", FormEnum.HtRg)
            frmHtRg.CreateRadioButton.Checked = True
            frmHtRg.AssocRadioButton.Checked = True
            ' Heated volume is set to per-block solids, and the selected names go into the surface
            ' or solid box.
            frmHtRg.SolidsRadioButton.Checked = True
            frmHtRg.PerBlkSolRadioButton.Checked = True
            frmHtRg.SurfSolTextBox.Text = txtSelected

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub SelectSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectSolidsToolStripMenuItem.Click
        ' 06/13/2018 Now we want to see the original frmSelection so we can interact with the model
        Try
            InitializeForm(frmSelection, FormEnum.Selection)
            frmSelection.Show()
            Dim solids As List(Of Solid) = getSelectedSolids()
            ' The box is cleared first so names from an earlier use do not remain.
            frmSelection.AddRemoveTextBox.Text = ""
            For Each solid As Solid In solids
                frmSelection.AddRemoveTextBox.Text &= solid.Name & " "
            Next
            frmSelection.AddRemoveTextBox.Text = frmSelection.AddRemoveTextBox.Text.TrimEnd(" ")
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Links2ViasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Links2ViasToolStripMenuItem.Click
        Dim rows As XPTable.Models.Row() = Table1.SelectedItems
        Try
        For Each row As XPTable.Models.Row In rows
            Dim strName As String = ""
            ' Column 1 holds the name and column 7 the type name, matching the column list at the
            ' top of the class.
            strName = Table1.TableModel.Item(row.Index, 1).Text
            Dim strGroupType As String = Table1.TableModel.Item(row.Index, 7).Text.ToLower
            If strGroupType = "link" Then
                Dim flow_link As Link = EMod.Links.Item(strName)
                Dim via As New Via
                ' The via copies the link's regions, surfaces, include and hidden flags and is
                ' placed in the current part and assembly.
                via.create_via(flow_link.Name, CStr(flow_link.AppReg1), CStr(flow_link.AppReg2), CStr(3), flow_link.Surfaces1.ToString, "",
                                flow_link.Surfaces2.ToString, "", CStr(flow_link.Include), CStr(flow_link.Hidden), "ViaMat", "0.00000064", "false", "1",
                                "1e15", "", EMod.CurrentPart.Name, EMod.CurrentPart.AssemblyPtr.Name)
                ' The link is deleted only after its via has been created from the link's data.
                flow_link.delete_link(strName)
            End If
        Next
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub RefreshButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshButton.Click
        Try
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
#End Region

#Region "Active or Visible Form"

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' When the docking preference is on, the form becomes a child of MDI3D, which is shown so
        ' the child is visible.
        If GlbPreferences.prefs.DockListView Then
            Me.MdiParent = MDI3D
            MDI3D.Show()
        End If
    End Sub

    Private Sub HeatExchangersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HeatExchangersToolStripMenuItem.Click
        Try
            ' A selection of heat exchangers first needs to happen
            Dim weHaveHeatex As Boolean = False
            Dim nameHeatex As String = ""
            Dim nameHeatexs As String = ""
            ' Starts True so that only the first selected heat exchanger's name goes to the
            ' dialog. All selected names are collected for the update.
            Dim isFirst As Boolean = True
            ' An empty selection raises an exception whose message reaches the user through
            ' PrintErr.
            If Table1.SelectedItems.Length = 0 Then
                ' Throw Error
                Throw New Exception("Please select solids in ListView first")
            End If
            For Each row As XPTable.Models.Row In Me.Table1.SelectedItems
                Dim strName As String = ""
                strName = Table1.TableModel.Item(row.Index, 1).Text
                Dim strGroupType As String = Table1.TableModel.Item(row.Index, 7).Text.ToLower
                If strGroupType = "heatexchanger" OrElse strGroupType = "heat exchanger" Then
                    weHaveHeatex = True
                    nameHeatexs &= strName & " "
                    If isFirst Then
                        nameHeatex = strName
                        isFirst = False
                    End If
                End If
            Next
            If Not weHaveHeatex Then
                ' Throw an error
                Throw New Exception("Please select at least one heat exchanger first")
            End If
            Dim frmNew As New frmListViewBCHeatEx(nameHeatex)
            If frmNew.ShowDialog = Windows.Forms.DialogResult.OK Then
                With frmNew
                    Dim myHtExs As New BCHeatExchanger.HeatExchanger
                    Dim tempMassFlow As String = ""
                    Dim tempSP As String = ""
                    Dim temph As String = ""
                    Dim intParam As Integer = 0
                    If .MassFlowCheckBox.Checked Then
                        intParam += 1
                        tempMassFlow = .MassFlowTextBox.Text
                    End If
                    If .SpHeatCheckBox.Checked Then
                        intParam += 1
                        tempSP = .SpHeatTextBox.Text
                    End If
                    If .hCheckBox.Checked Then
                        intParam += 1
                        temph = .hTextBox.Text
                    End If
                    ' Nothing is modified unless at least one box is checked. Unchecked values are
                    ' passed as empty strings.
                    If intParam <> 0 Then
                        myHtExs.modify_heatexchangers_data(nameHeatexs, tempMassFlow, tempSP, temph)
                        Load_ListViewCheckBoxes()
                    End If
                End With
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub SetSolColRandToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSolColRandToolStripMenuItem.Click
        Try
            Dim nameSolids As String = ""
            For Each row As XPTable.Models.Row In Me.Table1.SelectedItems
                Dim strName As String = ""
                strName = Table1.TableModel.Item(row.Index, 1).Text
                ' Unlike the other handlers, the type text is not lower-cased before the check.
                Dim strGroupType As String = Table1.TableModel.Item(row.Index, 7).Text
                If isSolidTypeName(strGroupType) Then
                    nameSolids &= strName & " "
                End If
            Next

            ' Names are space-separated, so the trailing separator is dropped.
            nameSolids = nameSolids.TrimEnd(" ")
            Dim mySolid As New Solid
            ' An empty name string is passed on when no solid rows are selected.
            mySolid.set_random_colors(nameSolids)
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub


    Private Sub ConvertSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertSolidsToolStripMenuItem.Click
        Try
            If Table1.SelectedItems.Length = 0 Then
                ' Throw Error
                Throw New Exception("Please select solids in ListView first")
            End If
            Dim isFirst As Boolean = True
            Dim nameSolids As String = ""
            Dim nameSolidList As New List(Of String)

            For Each row As XPTable.Models.Row In Me.Table1.SelectedItems
                Dim strName As String = ""
                strName = Table1.TableModel.Item(row.Index, 1).Text
                Dim strGroupType As String = Table1.TableModel.Item(row.Index, 7).Text.ToLower
                ' Only rows whose lower-cased type is solid_imported are collected. Other selected
                ' rows are ignored, and if none match, the loop below does nothing.
                If strGroupType = "solid_imported" Then
                    nameSolids &= strName & " "
                    nameSolidList.Add(strName)
                    If isFirst Then
                        isFirst = False
                    End If
                End If
            Next
            Dim frmNew As New frmListViewSolConvert
            If frmNew.ShowDialog = DialogResult.OK Then
                With frmNew
                    ' CDbl throws on text that is not a number. The Catch then reports it and no
                    ' solid is converted. The scale is global CAD state and is set once for all
                    ' selected solids.
                    CAD.CADScale = CDbl(.txtPrecision.Text)
                    CAD.ScaleFactor = CAD.CADScale
                    For Each solidName As String In nameSolidList
                        Dim solid As Solid = EMod.Solid_GetByName(solidName)
                        ' EndsWith ignores case here, so a path ending in upper-case STL
                        ' is converted as well.
                        If solid.ImportFilePath.EndsWith("stl", StringComparison.OrdinalIgnoreCase) AndAlso File.Exists(solid.ImportFilePath) Then
                            Dim strFilePathConverted = EMod.FilePath + "\" + solid.Name + ".blk"
                            Dim convertFailed As Boolean = True
                            Dim fineL As Double = CDbl(.LengthTolTextBox.Text)
                            Dim fineA As Double = CDbl(.PercentNumericUpDown.Value)
                            ' Both tolerances are doubled before the first attempt, so STL2BLK
                            ' first runs with twice the entered values. An entered length of 0.01
                            ' gives 0.02, then 0.04, then 0.08. The loop repeats until the
                            ' converted .blk file exists or the user stops trying.
                            Dim cntr As Integer = 0
                            Do
                                fineL = fineL * 2
                                fineA = fineA * 2
                                ' Call STL2BLK to create a converted solid file
                                ' first create a batch
                                Dim batchfile As String = EMod.FilePath & "\STL2BLK.bat"
                                Dim stlfile As String = solid.ImportFilePath
                                ' The process working directory is changed to the temp folder
                                ' before the batch runs. It is not restored afterwards.
                                Directory.SetCurrentDirectory(User.GetEFloDocsTEMPDir())
                                CAD.CreateSTL2BLKBatch(batchfile, stlfile, strFilePathConverted, .LengthRadioButton.Checked,
                                                       CSng(fineL), CSng(fineA), False, CSng(.MinPlnAdjNumericUpDown.Value),
                                                       CSng(.MaxPlnAdjNumericUpDown.Value), .CloseDialogCheckBox.Checked, prefs.MaxMemory, True)
                                ' A single double-quote character, used to wrap the paths so that
                                ' spaces in them survive the command line.
                                Dim quote As String = """"
                                Dim stl2blkExe As String = """" & GlbDefinition.PthGUI & "STL2BLK.exe""" ' stl2blk must be in same directory as 3dgui
                                ' Wait is True and the timeout is -1, so this blocks until STL2BLK
                                ' exits. The existence check below then sees the finished output.
                                Call Shell(stl2blkExe & " -b " & quote & batchfile & quote, AppWinStyle.NormalFocus, True, -1)
                                ' A .blk file at this path is the only signal of success. The exit
                                ' code of STL2BLK is not read.
                                convertFailed = Not (File.Exists(strFilePathConverted))
                                If convertFailed Then
                                    User.PrintWarn(solid.Name & " - " & quote & strFilePathConverted & quote & " could not handle the tolerance given.")
                                    cntr = cntr + 1
                                    ' As in CAD.CADImport, the user is asked every 10th attempt; No leaves
                                    ' this solid as it was and moves on to the next one.
                                    If cntr Mod 10 = 0 AndAlso User.PrintWarn("The routine has tried " & cntr & " times, but cannot convert. Would you like to keep trying?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                        User.PrintWarn("Solid < " + solidName + " > not re-converted")
                                        Continue For
                                    End If
                                End If
                            Loop While convertFailed
                            ' The import uses the tolerances as typed in the dialog, not the
                            ' doubled values that let STL2BLK succeed.
                            CAD.CADImport(strFilePathConverted, solid.Name,
                                          False, "", .LengthRadioButton.Checked, CSng(.LengthTolTextBox.Text), CSng(.PercentNumericUpDown.Value),
                                          CSng(.MinPlnAdjNumericUpDown.Value), CSng(.MaxPlnAdjNumericUpDown.Value), False, prefs.MaxMemory, solid.ImportFilePath, True)
                        Else
                            User.PrintWarn("File no longer exists for solid < " + solidName + " > to be re-converted")
                        End If
                    Next
                    ' Need to finally check modify the Listview properly
                    Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
                End With
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub
    Private Sub SensorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SensorToolStripMenuItem.Click
        Try
            Dim selectedSolids As List(Of Solid) = Me.getSelectedSolids()
            Dim txtSelected As String = ""

            For Each solid As Solid In selectedSolids
                ' Solids without components add nothing to the sensor list.
                If solid.Components.Count > 0 Then
                    For Each block As Block In solid.Components.Values
                        ' Only the first block of each solid gets a centre sensor.
                        txtSelected &= block.ToString + " "
                        ' Only select the first block
                        Exit For
                    Next
                End If
            Next
            Dim sensor As New SensorE
            ' An empty string is passed when no selected solid has a component.
            sensor.create_block_center_sensors(txtSelected)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
#End Region

End Class
