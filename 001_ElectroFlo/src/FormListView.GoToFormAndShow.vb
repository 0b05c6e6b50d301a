' Handlers for the list view's context menu, which act on the rows selected in Table1 or on the
' model's hidden flags. The go-to handler takes the first selected row's type text from column 7
' to choose an editor form. It gathers every selected row with that same type, looks each name
' from column 1 up in the matching EMod collection, opens the editor tab and selects those objects
' there. The two show handlers clear hidden flags on model objects, then redraw the model and
' refresh the list view's check boxes so both match the new state. Every handler sends any
' exception to User.PrintErr instead of letting it escape the event.
Imports XPTable.Models

Partial Public Class FormListView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the editor that matches the type of the selected rows and puts that editor in modify
    ''' mode with the matching objects selected, so several items of one type can be edited at once.
    ''' </summary>
    Private Sub GoToTabFormToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoToTabFormToolStripMenuItem.Click ' Goes to the selected form for the listview
        Try
            ' With no selection there is no type to choose an editor from, so the handler does
            ' nothing.
            If Table1.SelectedItems.Length = 0 Then
                Exit Sub
            End If
            ' Only the first selected row sets the type. Rows of any other type are skipped, not
            ' opened in a second editor.
            Dim r As Row = Table1.SelectedItems(0)
            ' Column 7 holds the type text and column 1 the object name; each branch below reads
            ' the same two columns.
            Dim ItemSelected As String = Table1.TableModel(r.Index, 7).Text
            Dim ListSelected As New List(Of Object)
            ' Branches are matched on the lowercased type, but each row filter compares the raw
            ' text. With a first row of "ExternalWire", a row reading "External Wire" enters the
            ' same branch but is not collected.
            Select Case ItemSelected.ToLower
                Case "link"
                    For Each rr As Row In Table1.SelectedItems
                        Dim link As String = ""
                        Dim linkType As String = ""
                        link = Table1.TableModel(rr.Index, 1).Text
                        linkType = Table1.TableModel(rr.Index, 7).Text
                        ' Example: rows "L1/Link", "V1/Via", "L2/Link" with L1 first give
                        ' ListSelected = {L1, L2}. V1 is skipped. The first row always matches
                        ' itself, so the list has at least one entry here.
                        If ItemSelected = linkType Then ListSelected.Add(EMod.Links(link))
                    Next
                    ' With one link, SelectedItem is set directly. With several, the list box's
                    ' selection is cleared and rebuilt item by item.
                    If ListSelected.Count = 1 Then
                        AddTab(TabFrmNet, frmNet, "Link", FormEnum.Net)
                        frmNet.ModifyRadioButton.Checked = True
                        frmNet.NameListBox.SelectedItem = ListSelected(0)
                    ElseIf ListSelected.Count > 1 Then
                        AddTab(TabFrmNet, frmNet, "Link", FormEnum.Net)
                        frmNet.ModifyRadioButton.Checked = True
                        frmNet.NameListBox.SelectedItems.Clear()
                        For Each v As Object In ListSelected
                            frmNet.NameListBox.SelectedItems.Add(v)
                        Next
                    End If
                ' The via branch always clears and rebuilds the selection, whatever the count.
                Case "via"
                    For Each rr As Row In Table1.SelectedItems
                        Dim Via As String = ""
                        Dim ViaType As String = ""
                        Via = Table1.TableModel(rr.Index, 1).Text
                        ViaType = Table1.TableModel(rr.Index, 7).Text
                        If ItemSelected = ViaType Then ListSelected.Add(EMod.Vias(Via))
                    Next
                    ' AddTab is called before the form's controls are used; every branch opens or
                    ' shows its tab before setting the radio button and selection.
                    AddTab(TabFrmVia, frmVia, "Via", FormEnum.Via)
                    frmVia.ModifyRadioButton.Checked = True
                    frmVia.NameListBox.SelectedItems.Clear()
                    For Each v As Object In ListSelected
                        frmVia.NameListBox.SelectedItems.Add(v)
                    Next
                ' The boundary-condition branches from here to the solid resistance branch differ
                ' only in the EMod collection they index and the form they open. The rows gathered
                ' are added to the form's current list-box selection.
                Case "resistance"
                    For Each rr As Row In Table1.SelectedItems
                        Dim BC As String = ""
                        Dim BCType As String = ""
                        BC = Table1.TableModel(rr.Index, 1).Text
                        BCType = Table1.TableModel(rr.Index, 7).Text
                        If ItemSelected = BCType Then ListSelected.Add(EMod.BCResistances(BC))
                    Next
                    AddTab(TabFrmPlnRth, frmPlnRth, "Resistance", FormEnum.PlnRth)
                    frmPlnRth.ModifyRadioButton.Checked = True
                    For Each v As Object In ListSelected
                        frmPlnRth.NameListBox.SelectedItems.Add(v)
                    Next
                Case "convection"
                    For Each rr As Row In Table1.SelectedItems
                        Dim BC As String = ""
                        Dim BCType As String = ""
                        BC = Table1.TableModel(rr.Index, 1).Text
                        BCType = Table1.TableModel(rr.Index, 7).Text
                        If ItemSelected = BCType Then ListSelected.Add(EMod.BCConvections(BC))
                    Next
                    AddTab(TabFrmCnv, frmCnv, "Convection", FormEnum.Cnv)
                    frmCnv.ModifyRadioButton.Checked = True
                    For Each v As Object In ListSelected
                        frmCnv.NameListBox.SelectedItems.Add(v)
                    Next
                Case "current"
                    For Each rr As Row In Table1.SelectedItems
                        Dim BC As String = ""
                        Dim BCType As String = ""
                        BC = Table1.TableModel(rr.Index, 1).Text
                        BCType = Table1.TableModel(rr.Index, 7).Text
                        If ItemSelected = BCType Then ListSelected.Add(EMod.BCCurrents(BC))
                    Next
                    AddTab(TabFrmCurrent, frmCurrent, "Current", FormEnum.Current)
                    frmCurrent.ModifyRadioButton.Checked = True
                    For Each v As Object In ListSelected
                        frmCurrent.NameListBox.SelectedItems.Add(v)
                    Next
                ' Both spellings lead to the same collection and form.
                Case "externalwire", "external wire"
                    For Each rr As Row In Table1.SelectedItems
                        Dim BC As String = ""
                        Dim BCType As String = ""
                        BC = Table1.TableModel(rr.Index, 1).Text
                        BCType = Table1.TableModel(rr.Index, 7).Text
                        If ItemSelected = BCType Then ListSelected.Add(EMod.BCExternalWires(BC))
                    Next
                    AddTab(TabFrmExternalWire, frmExternalWire, "External Wire", FormEnum.ExternalWire)
                    frmExternalWire.ModifyRadioButton.Checked = True
                    For Each v As Object In ListSelected
                        frmExternalWire.NameListBox.SelectedItems.Add(v)
                    Next
                Case "heatedvolume"
                    For Each rr As Row In Table1.SelectedItems
                        Dim BC As String = ""
                        Dim BCType As String = ""
                        BC = Table1.TableModel(rr.Index, 1).Text
                        BCType = Table1.TableModel(rr.Index, 7).Text
                        If ItemSelected = BCType Then ListSelected.Add(EMod.BCHeatedVolumes(BC))
                    Next
                    AddTab(TabFrmHtRg, frmHtRg, "Heated Volume", FormEnum.HtRg)
                    frmHtRg.ModifyRadioButton.Checked = True
                    For Each v As Object In ListSelected
                        frmHtRg.NameListBox.SelectedItems.Add(v)
                    Next
                Case "heatflux"
                    For Each rr As Row In Table1.SelectedItems
                        Dim BC As String = ""
                        Dim BCType As String = ""
                        BC = Table1.TableModel(rr.Index, 1).Text
                        BCType = Table1.TableModel(rr.Index, 7).Text
                        If ItemSelected = BCType Then ListSelected.Add(EMod.BCHeatFluxes(BC))
                    Next
                    AddTab(TabFrmHFL, frmHFL, "Heat Flux", FormEnum.HFL)
                    frmHFL.ModifyRadioButton.Checked = True
                    For Each v As Object In ListSelected
                        frmHFL.NameListBox.SelectedItems.Add(v)
                    Next
                Case "radiation"
                    For Each rr As Row In Table1.SelectedItems
                        Dim BC As String = ""
                        Dim BCType As String = ""
                        BC = Table1.TableModel(rr.Index, 1).Text
                        BCType = Table1.TableModel(rr.Index, 7).Text
                        If ItemSelected = BCType Then ListSelected.Add(EMod.BCRadiations(BC))
                    Next
                    AddTab(TabFrmRx, frmRx, "Radiation", FormEnum.Rx)
                    frmRx.ModifyRadioButton.Checked = True
                    For Each v As Object In ListSelected
                        frmRx.NameListBox.SelectedItems.Add(v)
                    Next
                Case "temperature"
                    For Each rr As Row In Table1.SelectedItems
                        Dim BC As String = ""
                        Dim BCType As String = ""
                        BC = Table1.TableModel(rr.Index, 1).Text
                        BCType = Table1.TableModel(rr.Index, 7).Text
                        If ItemSelected = BCType Then ListSelected.Add(EMod.BCTemperatures(BC))
                    Next
                    AddTab(TabFrmTmp, frmTmp, "Temperature", FormEnum.Tmp)
                    frmTmp.ModifyRadioButton.Checked = True
                    For Each v As Object In ListSelected
                        frmTmp.NameListBox.SelectedItems.Add(v)
                    Next
                Case "velocity"
                    For Each rr As Row In Table1.SelectedItems
                        Dim BC As String = ""
                        Dim BCType As String = ""
                        BC = Table1.TableModel(rr.Index, 1).Text
                        BCType = Table1.TableModel(rr.Index, 7).Text
                        If ItemSelected = BCType Then ListSelected.Add(EMod.BCVelocities(BC))
                    Next
                    AddTab(TabFrmVel, frmVel, "Velocity", FormEnum.Vel)
                    frmVel.ModifyRadioButton.Checked = True
                    For Each v As Object In ListSelected
                        frmVel.NameListBox.SelectedItems.Add(v)
                    Next
                Case "voltage"
                    For Each rr As Row In Table1.SelectedItems
                        Dim BC As String = ""
                        Dim BCType As String = ""
                        BC = Table1.TableModel(rr.Index, 1).Text
                        BCType = Table1.TableModel(rr.Index, 7).Text
                        If ItemSelected = BCType Then ListSelected.Add(EMod.BCVoltages(BC))
                    Next
                    AddTab(TabFrmVolt, frmVolt, "Voltage", FormEnum.Volt)
                    frmVolt.ModifyRadioButton.Checked = True
                    For Each v As Object In ListSelected
                        frmVolt.NameListBox.SelectedItems.Add(v)
                    Next
                ' Both spellings are accepted here, as in the external wire branch.
                Case "heatexchanger", "heat exchanger"
                    For Each rr As Row In Table1.SelectedItems
                        Dim BC As String = ""
                        Dim BCType As String = ""
                        BC = Table1.TableModel(rr.Index, 1).Text
                        BCType = Table1.TableModel(rr.Index, 7).Text
                        If ItemSelected = BCType Then ListSelected.Add(EMod.BCHeatExchangers(BC))
                    Next
                    AddTab(TabFrmHeatEx, frmHeatEx, "Heat Ex", FormEnum.HeatEx)
                    frmHeatEx.ModifyRadioButton.Checked = True
                    For Each v As Object In ListSelected
                        frmHeatEx.NameListBox.SelectedItems.Add(v)
                    Next
                Case "solidresistance"
                    For Each rr As Row In Table1.SelectedItems
                        Dim Solid As String = ""
                        Dim SolidType As String = ""
                        Solid = Table1.TableModel(rr.Index, 1).Text
                        SolidType = Table1.TableModel(rr.Index, 7).Text
                        If ItemSelected = SolidType Then ListSelected.Add(EMod.BCSolidResistances(Solid))
                    Next
                    AddTab(TabFrmSolResist, frmSolResist, "Solid Resistance", FormEnum.SolidResist)
                    frmSolResist.ModifyRadioButton.Checked = True
                    For Each v As Object In ListSelected
                        frmSolResist.NameListBox.SelectedItems.Add(v)
                    Next
                ' Any type not named above is treated as a solid geometry type if GlbGeom
                ' recognises it; otherwise it is an error.
                Case Else
                    If GlbGeom.isSolidTypeName(ItemSelected) Then
                        For Each rr As Row In Table1.SelectedItems
                            Dim Solid As String = ""
                            Dim SolidType As String = ""
                            Solid = Table1.TableModel(rr.Index, 1).Text
                            SolidType = Table1.TableModel(rr.Index, 7).Text
                            ' Solids are looked up through Solid_GetByName rather than by indexing
                            ' a collection, as the other branches do.
                            If ItemSelected = SolidType Then ListSelected.Add(EMod.Solid_GetByName(Solid))
                        Next
                        ' All solid types share the geometry modification form, so the solid type
                        ' selector is set from the row type before the names are selected.
                        AddTab(TabFrmGeomMod, frmGeomMod, "Mod. Geometry", FormEnum.GeomMod)
                        ' Maps type names to selector positions: cuboid 0, enclosure 1, prism or
                        ' user-defined 2, imported 3. A solid type not listed leaves the selector
                        ' as it was.
                        Select Case ItemSelected.ToLower
                            Case "cuboid"
                                frmGeomMod.SolidType.SelectedIndex = 0
                            Case "enclosure"
                                frmGeomMod.SolidType.SelectedIndex = 1
                            Case "prism", "solid_userdefined"
                                frmGeomMod.SolidType.SelectedIndex = 2
                            Case "solid_imported"
                                frmGeomMod.SolidType.SelectedIndex = 3
                        End Select
                        frmGeomMod.NameListBox.SelectedItems.Clear()
                        For Each v As Object In ListSelected
                            frmGeomMod.NameListBox.SelectedItems.Add(v)
                        Next
                    Else
                        ' Unknown types reach the Catch below, so the user sees an error report
                        ' and no editor is opened.
                        Throw New Exception("case for " & ItemSelected & " not implemented")
                    End If
            End Select
        Catch ex As Exception
            ' Errors are reported through User.PrintErr and the event returns normally.
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Clears the hidden state of every solid, boundary condition and link in the model, then
    ''' redraws.
    ''' </summary>
    Private Sub ShowAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAllToolStripMenuItem.Click
        Try
            ' Solids and links are unhidden through SetHidden, while boundary conditions have
            ' their Hidden property set directly.
            For Each s As GlbGeom.Solid In EMod.Solids
                s.SetHidden(False)
            Next
            For Each BC As GlbBC.BC In EMod.BCs_List
                BC.Hidden = False
            Next
            ' Links are iterated through the collection's values, since EMod.Links is indexed by
            ' name in the go-to handler.
            For Each Link As GlbLink.Link In EMod.Links.Values
                Link.SetHidden(False)
            Next
            ' The redraw comes after every flag is cleared so the model is drawn once with all
            ' objects visible.
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            ' The check boxes are reloaded after the flags change so they show the new visible
            ' state.
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Calls makeVisible with True, then redraws and refreshes the check boxes in the same order as
    ''' Show All.
    ''' </summary>
    Private Sub Show2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Show2ToolStripMenuItem.Click
        Try
            ' The redraw and check box reload below follow this call so they reflect whatever
            ' makeVisible changed.
            makeVisible(True)
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            Load_ListViewCheckBoxes()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

End Class
