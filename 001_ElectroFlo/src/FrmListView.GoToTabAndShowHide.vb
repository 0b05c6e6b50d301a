' Handles the list view's context-menu commands. One command jumps from the rows selected in
' Table1 to the editing tab for that kind of model object; the others change the hidden or
' included state of model objects. The jump reads each row's name from column 1 and its type from
' column 4. It looks the name up in the matching GlbModel.CMod collection, opens the tab with
' AddTab, switches that form to modify mode and selects the found objects in its NameListBox. The
' show, hide and include handlers change the flags first, then call Draw_Model with
' Geometry_Change and Load_ListViewCheckBoxes. Every handler catches its exceptions and reports
' them through GlbDefinition.User.PrintErr.
Imports XPTable.Models

Partial Public Class FrmListView
    Inherits System.Windows.Forms.Form

#Region "GoTo Form/Tab commands"

    ''' <summary>
    ''' The first selected row decides which form opens. Only selected rows whose column 4 text
    ''' equals that first row's text are collected, so a mixed selection opens a single form. For
    ''' example, selecting Link A, then Via B, then Link C opens the Net tab with A and C selected,
    ''' and B is ignored.
    ''' </summary>
    Private Sub GoToTabFormToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoToTabFormToolStripMenuItem.Click
        Try
            ' With no selection, the handler returns before any tab is opened.
            If Table1.SelectedItems.Length = 0 Then Exit Sub
            Dim row As XPTable.Models.Row = Table1.SelectedItems(0)
            ' Column 4 holds the type text and column 1 holds the object name, which is the key
            ' passed to the model collections below.
            Dim type As String = Table1.TableModel(row.Index, 4).Text 'type of the selected object
            Dim rowType As String
            Dim parentName As String
            ' Holds the model objects themselves, not their names, because these objects are what
            ' get selected in the target form's NameListBox.
            Dim listOfObjects As New List(Of Object)

            'we already know the type, lets find the form that must be opened and select the objects of that type
            Select Case type.ToLower
                Case "link"
                    ' Reuses the row variable, so after this loop it no longer points at the first
                    ' selected row.
                    For Each row In Table1.SelectedItems
                        rowType = "" : parentName = ""
                        parentName = Table1.TableModel(row.Index, 1).Text
                        rowType = Table1.TableModel(row.Index, 4).Text

                        If type = rowType Then
                            ' The row name from column 1 is used directly as the lookup key into
                            ' the Links collection.
                            listOfObjects.Add(GlbModel.CMod.Links.Item(parentName))
                        End If
                    Next

                    ' The first selected row always matches its own type, so a successful lookup
                    ' leaves at least one object. One link is set through SelectedItem; several
                    ' are set by clearing SelectedItems and adding each one.
                    If listOfObjects.Count = 1 Then
                        ' The tab is added first, then the form is put into modify mode, and only
                        ' then is the selection written into its list box.
                        AddTab(GlbFormDeclaration.TabFrmNet, frmNet, "Link", FormEnum.Net)
                        frmNet.ModifyRadioButton.Checked = True
                        frmNet.NameListBox.SelectedItem = listOfObjects(0)
                    ElseIf listOfObjects.Count > 1 Then
                        AddTab(GlbFormDeclaration.TabFrmNet, frmNet, "Link", FormEnum.Net)
                        frmNet.ModifyRadioButton.Checked = True
                        frmNet.NameListBox.SelectedItems.Clear()
                        For Each obj In listOfObjects
                            frmNet.NameListBox.SelectedItems.Add(obj)
                        Next
                    End If


                Case "via"
                    For Each row In Table1.SelectedItems
                        rowType = "" : parentName = ""
                        parentName = Table1.TableModel(row.Index, 1).Text
                        rowType = Table1.TableModel(row.Index, 4).Text

                        If type = rowType Then
                            listOfObjects.Add(GlbModel.CMod.Vias.Item(parentName))
                        End If
                    Next

                    ' Via clears any existing selection in the list box before adding the
                    ' collected vias, so only the current rows end up selected.
                    AddTab(GlbFormDeclaration.TabFrmVia, frmVia, "Via", FormEnum.Via)
                    frmVia.ModifyRadioButton.Checked = True
                    frmVia.NameListBox.SelectedItems.Clear()

                    For Each obj In listOfObjects
                        frmVia.NameListBox.SelectedItems.Add(obj)
                    Next
                Case "resistance"
                    For Each row In Table1.SelectedItems
                        rowType = "" : parentName = ""
                        parentName = Table1.TableModel(row.Index, 1).Text
                        rowType = Table1.TableModel(row.Index, 4).Text

                        If type = rowType Then
                            listOfObjects.Add(GlbModel.CMod.BCResistances.Item(parentName))
                        End If
                    Next

                    ' No Clear call precedes the adds here, so any items already selected in this
                    ' list box stay selected alongside the new ones. The same holds for the
                    ' boundary-condition branches below that skip Clear.
                    AddTab(GlbFormDeclaration.TabFrmPlnRth, frmPlnRth, "Resistance", FormEnum.PlnRth)
                    frmPlnRth.ModifyRadioButton.Checked = True

                    For Each obj In listOfObjects
                        frmPlnRth.NameListBox.SelectedItems.Add(obj)
                    Next
                Case "convection"
                    For Each row In Table1.SelectedItems
                        rowType = "" : parentName = ""
                        parentName = Table1.TableModel(row.Index, 1).Text
                        rowType = Table1.TableModel(row.Index, 4).Text

                        If type = rowType Then
                            listOfObjects.Add(GlbModel.CMod.BCConvections.Item(parentName))
                        End If
                    Next

                    ' Same pattern as Resistance: look up by name in BCConvections, open the tab,
                    ' switch to modify mode, then add the selection.
                    AddTab(GlbFormDeclaration.TabFrmCnv, frmCnv, "Convection", FormEnum.Cnv)
                    frmCnv.ModifyRadioButton.Checked = True

                    For Each obj In listOfObjects
                        frmCnv.NameListBox.SelectedItems.Add(obj)
                    Next
                Case "current"
                    For Each row In Table1.SelectedItems
                        rowType = "" : parentName = ""
                        parentName = Table1.TableModel(row.Index, 1).Text
                        rowType = Table1.TableModel(row.Index, 4).Text

                        If type = rowType Then
                            listOfObjects.Add(GlbModel.CMod.BCCurrents.Item(parentName))
                        End If
                    Next

                    ' The Current branch opens the tab captioned "Current" and fills its list box
                    ' from BCCurrents without clearing it first.
                    AddTab(GlbFormDeclaration.TabFrmCurrent, frmCurrent, "Current", FormEnum.Current)
                    frmCurrent.ModifyRadioButton.Checked = True

                    For Each obj In listOfObjects
                        frmCurrent.NameListBox.SelectedItems.Add(obj)
                    Next
                ' Both the joined and the spaced spellings of the type are accepted, since the
                ' case matches on lowercased text.
                Case "externalwire", "external wire"
                    For Each row In Table1.SelectedItems
                        rowType = "" : parentName = ""
                        parentName = Table1.TableModel(row.Index, 1).Text
                        rowType = Table1.TableModel(row.Index, 4).Text

                        If type = rowType Then
                            listOfObjects.Add(GlbModel.CMod.BCExternalWires.Item(parentName))
                        End If
                    Next

                    AddTab(GlbFormDeclaration.TabFrmExternalWire, frmExternalWire, "External Wire", FormEnum.ExternalWire)
                    frmExternalWire.ModifyRadioButton.Checked = True

                    For Each obj In listOfObjects
                        frmExternalWire.NameListBox.SelectedItems.Add(obj)
                    Next
                Case "heatedvolume"
                    For Each row In Table1.SelectedItems
                        rowType = "" : parentName = ""
                        parentName = Table1.TableModel(row.Index, 1).Text
                        rowType = Table1.TableModel(row.Index, 4).Text

                        If type = rowType Then
                            listOfObjects.Add(GlbModel.CMod.BCHeatedVolumes.Item(parentName))
                        End If
                    Next

                    ' The heated-volume objects come from BCHeatedVolumes, and the tab opened is
                    ' the HtRg form.
                    AddTab(GlbFormDeclaration.TabFrmHtRg, frmHtRg, "Heated Volume", FormEnum.HtRg)
                    frmHtRg.ModifyRadioButton.Checked = True

                    For Each obj In listOfObjects
                        frmHtRg.NameListBox.SelectedItems.Add(obj)
                    Next
                Case "heatflux"
                    For Each row In Table1.SelectedItems
                        rowType = "" : parentName = ""
                        parentName = Table1.TableModel(row.Index, 1).Text
                        rowType = Table1.TableModel(row.Index, 4).Text

                        If type = rowType Then
                            listOfObjects.Add(GlbModel.CMod.BCHeatFluxes.Item(parentName))
                        End If
                    Next

                    ' The heat-flux objects come from BCHeatFluxes, and the tab opened is the HFL
                    ' form.
                    AddTab(GlbFormDeclaration.TabFrmHFL, frmHFL, "Heat Flux", FormEnum.HFL)
                    frmHFL.ModifyRadioButton.Checked = True

                    For Each obj In listOfObjects
                        frmHFL.NameListBox.SelectedItems.Add(obj)
                    Next
                Case "radiation"
                    For Each row In Table1.SelectedItems
                        rowType = "" : parentName = ""
                        parentName = Table1.TableModel(row.Index, 1).Text
                        rowType = Table1.TableModel(row.Index, 4).Text

                        If type = rowType Then
                            listOfObjects.Add(GlbModel.CMod.BCRadiations.Item(parentName))
                        End If
                    Next

                    ' The radiation objects come from BCRadiations, and the tab opened is the Rx
                    ' form.
                    AddTab(GlbFormDeclaration.TabFrmRx, frmRx, "Radiation", FormEnum.Rx)
                    frmRx.ModifyRadioButton.Checked = True

                    For Each obj In listOfObjects
                        frmRx.NameListBox.SelectedItems.Add(obj)
                    Next
                Case "temperature"
                    For Each row In Table1.SelectedItems
                        rowType = "" : parentName = ""
                        parentName = Table1.TableModel(row.Index, 1).Text
                        rowType = Table1.TableModel(row.Index, 4).Text

                        If type = rowType Then
                            listOfObjects.Add(GlbModel.CMod.BCTemperatures.Item(parentName))
                        End If
                    Next

                    ' The temperature objects come from BCTemperatures, and the tab opened is the
                    ' Tmp form.
                    AddTab(GlbFormDeclaration.TabFrmTmp, frmTmp, "Temperature", FormEnum.Tmp)
                    frmTmp.ModifyRadioButton.Checked = True

                    For Each obj In listOfObjects
                        frmTmp.NameListBox.SelectedItems.Add(obj)
                    Next
                Case "velocity"
                    For Each row In Table1.SelectedItems
                        rowType = "" : parentName = ""
                        parentName = Table1.TableModel(row.Index, 1).Text
                        rowType = Table1.TableModel(row.Index, 4).Text

                        If type = rowType Then
                            listOfObjects.Add(GlbModel.CMod.BCVelocities.Item(parentName))
                        End If
                    Next

                    ' The velocity objects come from BCVelocities, and the tab opened is the Vel
                    ' form.
                    AddTab(GlbFormDeclaration.TabFrmVel, frmVel, "Velocity", FormEnum.Vel)
                    frmVel.ModifyRadioButton.Checked = True

                    For Each obj In listOfObjects
                        frmVel.NameListBox.SelectedItems.Add(obj)
                    Next
                Case "voltage"
                    For Each row In Table1.SelectedItems
                        rowType = "" : parentName = ""
                        parentName = Table1.TableModel(row.Index, 1).Text
                        rowType = Table1.TableModel(row.Index, 4).Text

                        If type = rowType Then
                            listOfObjects.Add(GlbModel.CMod.BCVoltages.Item(parentName))
                        End If
                    Next

                    ' The voltage objects come from BCVoltages, and the tab opened is the Volt
                    ' form.
                    AddTab(GlbFormDeclaration.TabFrmVolt, frmVolt, "Voltage", FormEnum.Volt)
                    frmVolt.ModifyRadioButton.Checked = True

                    For Each obj In listOfObjects
                        frmVolt.NameListBox.SelectedItems.Add(obj)
                    Next
                ' This case also accepts both the joined and the spaced spelling, and its tab is
                ' captioned "Heat Ex".
                Case "heatexchanger", "heat exchanger"
                    For Each row In Table1.SelectedItems
                        rowType = "" : parentName = ""
                        parentName = Table1.TableModel(row.Index, 1).Text
                        rowType = Table1.TableModel(row.Index, 4).Text

                        If type = rowType Then
                            listOfObjects.Add(GlbModel.CMod.BCHeatExchangers.Item(parentName))
                        End If
                    Next

                    AddTab(GlbFormDeclaration.TabFrmHeatEx, frmHeatEx, "Heat Ex", FormEnum.HeatEx)
                    frmHeatEx.ModifyRadioButton.Checked = True

                    For Each obj In listOfObjects
                        frmHeatEx.NameListBox.SelectedItems.Add(obj)
                    Next
                Case Else

                    ' Any type text that matches no named case is tested as a solid type name.
                    ' Solids are fetched with Solid_GetByName rather than through a keyed
                    ' collection.
                    If GlbGeom.isSolidTypeName(type) Then
                        For Each row In Table1.SelectedItems
                            rowType = "" : parentName = ""
                            parentName = Table1.TableModel(row.Index, 1).Text
                            rowType = Table1.TableModel(row.Index, 4).Text

                            If type = rowType Then
                                listOfObjects.Add(GlbModel.CMod.Solid_GetByName(parentName))
                            End If
                        Next

                        AddTab(GlbFormDeclaration.TabFrmGeomMod, frmGeomMod, "Mod. Geometry", FormEnum.GeomMod)

                        ' Sets the solid-type selector of the geometry form: cuboid is 0,
                        ' enclosure is 1, prism and solid_userdefined share 2, and solid_imported
                        ' is 3. Any other solid type name leaves the selector's index as it was.
                        Select Case type.ToLower
                            Case "cuboid"
                                frmGeomMod.SolidType.SelectedIndex = 0
                            Case "enclosure"
                                frmGeomMod.SolidType.SelectedIndex = 1
                            Case "prism", "solid_userdefined"
                                frmGeomMod.SolidType.SelectedIndex = 2
                            Case "solid_imported"
                                frmGeomMod.SolidType.SelectedIndex = 3
                        End Select


                        ' Cleared before adding, so only the solids from the current rows are
                        ' selected in the geometry form.
                        frmGeomMod.NameListBox.SelectedItems.Clear()
                        For Each obj In listOfObjects
                            frmGeomMod.NameListBox.SelectedItems.Add(obj)
                        Next
                    Else
                        ' A type that is neither a named case nor a solid type throws. The Catch
                        ' below reports it, and no tab is opened.
                        Throw New Exception("case for " & type & " not implemented")
                    End If
            End Select
        Catch ex As Exception
            ' Every branch's failures end here. Any tab already opened or any selection already
            ' added before the failure stays in place.
            GlbDefinition.User.PrintErr(ex, False)
        End Try
    End Sub
#End Region

#Region "Show/Hide/Include commands"
    ''' <summary>
    ''' Clears the hidden flag on every solid, boundary condition and link in the model, whatever is
    ''' selected. Solids and links go through SetHidden, while boundary conditions set their Hidden
    ''' property directly.
    ''' </summary>
    Private Sub ShowAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAllToolStripMenuItem.Click
        Try
            For Each sld In GlbModel.CMod.Solids
                sld.SetHidden(False)
            Next

            For Each bc In GlbModel.CMod.BCs_List
                bc.Hidden = False
            Next

            For Each lk As GlbLink.Link In GlbModel.CMod.Links.Values
                lk.SetHidden(False)
            Next

            ' The redraw runs after all flags change, and the checkbox reload follows it so that
            ' the list view's checkboxes reflect the new state.
            Draw_Model(DrawEnum.Geometry_Change, True, GlbDraw.Draw2DWindow.All, False)
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the visibility change to makeVisible with True, then redraws and reloads the
    ''' checkboxes in the same order as the other handlers.
    ''' </summary>
    Private Sub Show2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Show2ToolStripMenuItem.Click
        Try
            makeVisible(True)
            Draw_Model(DrawEnum.Geometry_Change, True, GlbDraw.Draw2DWindow.All, False)
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as the show handler, but with False passed to makeVisible.
    ''' </summary>
    Private Sub HideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideToolStripMenuItem.Click
        Try
            makeVisible(False)
            Draw_Model(DrawEnum.Geometry_Change, True, GlbDraw.Draw2DWindow.All, False)
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' First hides every solid, boundary condition and link, then calls makeVisible(True). The
    ''' order matters: if makeVisible ran first, these blanket loops would set everything hidden
    ''' again.
    ''' </summary>
    Private Sub ShowOnlySelectedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowOnlySelectedToolStripMenuItem.Click
        Try
            For Each sld In GlbModel.CMod.Solids
                sld.SetHidden(True)
            Next

            For Each bc In GlbModel.CMod.BCs_List
                bc.Hidden = True
            Next

            For Each lk As GlbLink.Link In GlbModel.CMod.Links.Values
                lk.SetHidden(True)
            Next
            ' Runs after every hide loop, so the visibility it sets is the last change made before
            ' the redraw.
            makeVisible(True)
            Draw_Model(DrawEnum.Geometry_Change, True, GlbDraw.Draw2DWindow.All, False)
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Changes inclusion rather than visibility through makeIncluded, and is still followed by the
    ''' geometry redraw and the checkbox reload.
    ''' </summary>
    Private Sub IncludeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeToolStripMenuItem.Click
        Try
            makeIncluded(True)
            Draw_Model(DrawEnum.Geometry_Change, True, GlbDraw.Draw2DWindow.All, False)
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' The inclusion counterpart with False, using the same redraw and reload sequence.
    ''' </summary>
    Private Sub UnincludeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnincludeToolStripMenuItem.Click
        Try
            makeIncluded(False)
            Draw_Model(DrawEnum.Geometry_Change, True, GlbDraw.Draw2DWindow.All, False)
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False)
        End Try
    End Sub
#End Region

End Class
