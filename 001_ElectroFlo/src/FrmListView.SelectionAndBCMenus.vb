' Runs the list view's context-menu and button commands, mostly against the rows selected in
' Table1 and sometimes against the whole model in CMod. Each selected row is read by index: column
' 1 holds the object's name and column 4 its type name. Most handlers gather names into one
' space-separated string and pass it to another form or to a model routine. After changing the
' model, handlers call Load_ListViewCheckBoxes so the table matches again, and some also call
' Draw_Model first. Every handler catches its own exceptions and reports them through
' User.PrintErr, so a failure ends only that command.
Partial Public Class FrmListView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps a string key to its XPTable row, held at form level for the partial class.
    ''' </summary>
    Dim TableRows As New Dictionary(Of String, XPTable.Models.Row)
    Dim blnCheckedAny As Boolean = False
    Dim Load_ListViewError As Boolean = False 'flag to know when something failed in the Load_ListViewRoutine.
    Dim newValue As String = ""

    Public Sub New()
        InitializeComponent()
        ' With docking on, the form becomes an MDI child of MDI3D, and the parent is shown so the
        ' child has a visible container.
        If prefs.DockListView Then
            MdiParent = My.Forms.MDI3D
            My.Forms.MDI3D.Show()
        End If
    End Sub

    Private Sub IncludeAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeAllToolStripMenuItem.Click
        Try
            ' Solids and links change through SetInclude, but BCs have their Include property set
            ' directly.
            For Each oSolid As Solid In CMod.Solids
                oSolid.SetInclude(True)
            Next
            For Each oBC As BC In CMod.BCs_List
                oBC.Include = True
            Next
            For Each oLink As Link In CMod.Links.Values
                oLink.SetInclude(True)
            Next
            ' The redraw comes before the reload, so the drawing and the table checkboxes both
            ' reflect the new include flags.
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub SelectAll()
        ' The corners are cell (0,0) and (last row, last column), so every cell in the table is
        ' covered; for example, 5 rows and 3 columns give (0,0) to (4,2).
        Table1.TableModel.Selections.SelectCells(0, 0, Table1.TableModel.Rows.Count - 1, Table1.ColumnCount - 1)
        Table1.Focus()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        Try
            SelectAll()
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        Dim sTypeName As String
        Try
            ' Deletion is driven by the type name of the selection, and Util.deleteobjects works
            ' out what to remove from it.
            sTypeName = getTypeNameStrOfSelected()
            Util.deleteobjects(sTypeName)
            ' CurrentGeometry is emptied after the deletion and before the redraw.
            CurrentGeometry.Clear()
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub TemperatureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TemperatureToolStripMenuItem.Click
        Dim sSolids As List(Of Solid)
        Dim sSolNames As String
        Try
            sSolids = getSelectedSolids()
            sSolNames = ""
            ' Each name gets a trailing space and the last one is trimmed, so solids A and B give
            ' "A B"; no selected solids give an empty string.
            For Each oSolid As Solid In sSolids
                sSolNames += oSolid.Name + " "
            Next
            sSolNames = sSolNames.TrimEnd(" ")

            ' The tab is added before its controls are set, so the radio buttons and region box
            ' are filled on the form the tab shows.
            AddTab(TabFrmTmp, frmTmp, "Temperature", FormEnum.Tmp)
            frmTmp.CreateRadioButton.Checked = True
            frmTmp.AssocRadioButton.Checked = True
            frmTmp.CtlGeomSelect1.RegionTextBox.Text = sSolNames
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub PowerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerToolStripMenuItem.Click
        Dim sSolids As List(Of Solid)
        Dim sSolNames As String
        Try
            sSolids = getSelectedSolids()
            sSolNames = ""
            For Each oSolid As Solid In sSolids
                sSolNames += oSolid.Name + " "
            Next
            sSolNames = sSolNames.TrimEnd(" ")

            AddTab(TabFrmHtRg, frmHtRg, "Heated Volume", FormEnum.HtRg)
            frmHtRg.CreateRadioButton.Checked = True
            frmHtRg.AssocRadioButton.Checked = True
            ' Beyond create and associate, the heated volume form is switched to solids and
            ' per-block mode so the names in SurfSolTextBox are read as solids.
            frmHtRg.SolidsRadioButton.Checked = True
            frmHtRg.PerBlkSolRadioButton.Checked = True
            frmHtRg.SurfSolTextBox.Text = sSolNames
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub SelectSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectSolidsToolStripMenuItem.Click
        Dim sSolids As List(Of Solid)
        Try
            ' The selection form is initialized and shown first, and its text box is then
            ' overwritten with the selected solid names.
            InitializeForm(frmSelection, FormEnum.Selection)
            frmSelection.Show()
            sSolids = getSelectedSolids()
            frmSelection.AddRemoveTextBox.Text = ""
            For Each oSolid As Solid In sSolids
                frmSelection.AddRemoveTextBox.Text += oSolid.Name + " "
            Next
            frmSelection.AddRemoveTextBox.Text = frmSelection.AddRemoveTextBox.Text.TrimEnd(" ")
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub Links2ViasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Links2ViasToolStripMenuItem.Click
        Dim sLinkName As String
        Dim sLinkType As String
        Dim oLink As Link
        Dim NewVia As Via
        Try
        ' Only rows whose column-4 type is "link" in any case are converted; rows of other types
        ' are passed over.
        For Each Item As XPTable.Models.Row In Table1.SelectedItems
            sLinkName = "" : sLinkType = ""
            sLinkName = Table1.TableModel(Item.Index, 1).Text 'second column is the name of the link
            sLinkType = Table1.TableModel(Item.Index, 4).Text
            Select Case sLinkType.ToLower
                Case "link"
                    ' The link is looked up by the name in column 1, so that name must be a key of
                    ' CMod.Links.
                    oLink = CMod.Links(sLinkName)
                    NewVia = New Via
                    ' The via takes the link's name, both regions, both surface lists, and its
                    ' include and hidden flags, plus fixed material values and the current part
                    ' and assembly names; the link is deleted only after its via is created.
                    NewVia.create_via(oLink.Name, oLink.AppReg1, oLink.AppReg2, 3,
                                      oLink.Surfaces1.ToString, "", oLink.Surfaces2.ToString, "", oLink.Include, oLink.Hidden,
                                      "ViaMat", ".00000064", "false", "1", "1e15", "", CMod.CurrentPart.Name, CMod.CurrentPart.AssemblyPtr.Name)
                    oLink.delete_link(sLinkName)
            End Select

        Next
            ' The table reloads once, after all rows are done; if any conversion throws, the
            ' earlier ones stay done and the reload is skipped.
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub RefreshButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshButton.Click
        Try
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub HeatExchangersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HeatExchangersToolStripMenuItem.Click
        Dim blnHeatEx As Boolean
        Dim blnFirst As Boolean
        Dim sHeatEx As String
        Dim frmList As frmListViewBCHeatEx
        Dim sHeatExes As String
        Dim sSolRowName As String
        Dim sSolTypeName As String
        Dim Row As XPTable.Models.Row
        Dim sMassFlow As String
        Dim sSpecificHeat As String
        Dim sConvH As String
        Dim blnMassFlow As Boolean
        Dim blnSpecificHeat As Boolean
        Dim blnSurMassFlux As Boolean
        Dim i4Count As Integer
        Try
            blnHeatEx = False
            ' An empty selection is rejected before any row is read.
            If Table1.SelectedItems.Length = 0 Then
                Throw New Exception("Please select solids in ListView first")
            End If
            blnFirst = True
            sHeatEx = ""
            sHeatExes = ""
            For Each Row In Table1.SelectedItems
                sSolRowName = ""
                sSolTypeName = ""
                sSolRowName = Table1.TableModel(Row.Index, 1).Text
                sSolTypeName = Table1.TableModel(Row.Index, 4).Text
                Select Case sSolTypeName.ToLower
                    ' Both spellings of the type name are accepted, with or without the space.
                    Case "heatexchanger", "heat exchanger"
                        blnHeatEx = True
                        ' Names gain a trailing space that is never trimmed, so selecting HX1 and
                        ' HX2 gives "HX1 HX2 ".
                        sHeatExes += sSolRowName + " "
                        ' Only the first heat exchanger's name goes to the dialog, while every
                        ' selected exchanger receives the values it returns.
                        If blnFirst Then
                            sHeatEx = sSolRowName
                            blnFirst = False
                        End If
                End Select
            Next
            If blnHeatEx = False Then
                Throw New Exception("Please select at least one heat exchanger first")
            End If
            frmList = New frmListViewBCHeatEx(sHeatEx)
            If frmList.ShowDialog() = Windows.Forms.DialogResult.OK Then
                With frmList
                    Dim HeatEx As New BCHeatExchanger.HeatExchanger
                    sMassFlow = "" : sSpecificHeat = "" : sConvH = ""
                    blnMassFlow = False : blnSpecificHeat = False : blnSurMassFlux = False
                    i4Count = 0
                    ' Each checked box adds one to i4Count and supplies its text, and unchecked
                    ' fields go on as empty strings; checking mass flow and h gives a count of 2
                    ' with sSpecificHeat left as "".
                    If .MassFlowCheckBox.Checked Then
                        blnMassFlow = True
                        i4Count += 1
                        sMassFlow = .MassFlowTextBox.Text
                    End If
                    If .SpHeatCheckBox.Checked Then
                        blnSpecificHeat = True
                        i4Count += 1
                        sSpecificHeat = .SpHeatTextBox.Text
                    End If
                    If .hCheckBox.Checked Then
                        blnSurMassFlux = True
                        i4Count += 1
                        sConvH = .hTextBox.Text
                    End If
                    ' With no box checked, nothing is modified and the table is not reloaded, even
                    ' after OK.
                    If i4Count <> 0 Then
                        HeatEx.modify_heatexchangers_data(sHeatExes, sMassFlow, sSpecificHeat, sConvH)
                        If i4Count <= 1 Then
                            'For now show no message if only one set.  same routine is called from many places
                        Else
                        End If
                        Load_ListViewCheckBoxes()
                    Else
                    End If
                End With
            End If
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub SetSolColRandToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSolColRandToolStripMenuItem.Click
        Dim sSolIds As String
        Dim oSolid As Solid
        Dim Row As XPTable.Models.Row
        Dim rowSolName As String
        Dim rowTypeName As String
        Try
            sSolIds = ""
            For Each Row In Table1.SelectedItems
                rowSolName = ""
                rowTypeName = ""
                rowSolName = Table1.TableModel(Row.Index, 1).Text
                rowTypeName = Table1.TableModel(Row.Index, 4).Text
                ' Rows whose type name isSolidTypeName rejects are left out, so only solids get
                ' new colors.
                If Not (isSolidTypeName(rowTypeName)) Then Continue For
                sSolIds += rowSolName + " "
            Next
            sSolIds = sSolIds.TrimEnd(" ")
            ' A fresh Solid is created only to call set_random_colors, which receives the names of
            ' the selected solids.
            oSolid = New Solid
            oSolid.set_random_colors(sSolIds)
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub SensorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SensorToolStripMenuItem.Click
        Dim sSolIds As String
        Dim oSensor As Sensor
        Dim solids As List(Of Solid)
        Try
            solids = getSelectedSolids()
            sSolIds = ""
            For Each oSolid As Solid In solids
                ' A solid with no components adds nothing; for the others, the first component's
                ' string form is sent, not the solid's name.
                If oSolid.Components.Count > 0 Then
                    sSolIds += oSolid.Components(0).ToString + " "

                End If
            Next
            oSensor = New Sensor
            ' The id string keeps its trailing space, and the list view is not reloaded after the
            ' sensors are created.
            oSensor.create_block_center_sensors(sSolIds)
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

End Class
