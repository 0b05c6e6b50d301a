' Handles the list view's context-menu actions: exporting the table to a tab-separated text file,
' filtering rows by name, and running bulk operations on the selected solids. The export walks
' every row and every visible column. It picks the text to write from the column's type, and some
' combo columns are expanded into names looked up from the row's boundary condition through the
' type in column 4 and the name in column 1. The filter swaps Table1's TableModel for a new one
' built from the matching rows, so later exports and menu actions see only those rows. The solid
' actions take their input from getSelectedSolids or getSelectedSolidsNames and pass the names as
' one space-separated string.
Imports XPTable
Imports XPTable.Models
Imports XPTable.Events
Imports XPTable.Sorting
Imports XPTable.Editors

Partial Public Class FrmListView
    Inherits System.Windows.Forms.Form

#Region "Print Text From ListView"
    ''' <summary>
    ''' Writes a header line and then one line per row, each cell followed by a tab, so every line
    ''' ends with a tab. The .xls filter choice still produces tab-separated ASCII text, and
    ''' characters outside ASCII are written as '?'. The streams are opened only after the user
    ''' confirms the dialog.
    ''' </summary>
    Public Sub printListViewRowsText()
        Dim i As System.IO.FileStream
        Dim StreamW As System.IO.StreamWriter
        ' An empty table shows only a message and never opens the save dialog.
        If Me.Table1.TableModel.Rows.Count > 0 Then
            MDI3D.SaveFileDialog1.Filter = "Text Files (*.txt)|*.txt|Excel File (*.xls)|*.xls"
            If MDI3D.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'Print the Table
                i = New System.IO.FileStream(MDI3D.SaveFileDialog1.FileName, IO.FileMode.Create)
                ' FileMode.Create overwrites an existing file with the same name.
                StreamW = New System.IO.StreamWriter(i, System.Text.Encoding.ASCII)
                Try
                'write the title
                For Each cc As Column In Me.Table1.ColumnModel.Columns
                    ' Uses the same visibility test as the cell loop, so header fields line up
                    ' with the cell values.
                    If cc.Visible = True Then
                        StreamW.Write(cc.Text & vbTab)
                    End If
                Next
                StreamW.WriteLine()
                'see if there are rows in view
                For i1 As Int32 = 0 To Me.Table1.TableModel.Rows.Count - 1
                    For j1 As Int32 = 0 To Me.Table1.ColumnModel.Columns.Count - 1
                        ' Hidden columns are skipped completely and get no tab, which keeps the
                        ' columns aligned with the header.
                        If Me.Table1.ColumnModel.Columns.Item(j1).Visible Then
                            Try
                                ' A missing cell is written as N/A so the row keeps its column
                                ' count.
                                If Not Me.Table1.TableModel(i1, j1) Is Nothing Then
                                    If TypeOf Me.Table1.ColumnModel.Columns(j1) Is NumberColumn Then
                                        ' Number cells write the raw Data value rather than the
                                        ' displayed text.
                                        StreamW.Write(Me.Table1.TableModel(i1, j1).Data & vbTab)
                                        GoTo nextj1
                                    ElseIf TypeOf Me.Table1.ColumnModel.Columns(j1) Is ColorColumn Then
                                        ' Color cells are written as a name produced by
                                        ' User.getColorName instead of the raw color value.
                                        StreamW.Write(User.getColorName(Me.Table1.TableModel(i1, j1).Data) & vbTab)
                                        GoTo nextj1
                                    ElseIf TypeOf Me.Table1.ColumnModel.Columns(j1) Is ComboBoxColumn Then
                                        Try
                                            ' Column 6 is expanded into a comma list of the
                                            ' entities attached to the row's boundary condition.
                                            ' For example, a Current row named C1 with one solid
                                            ' S1 and one surface F2 writes "S1,F2". A type with no
                                            ' Case below leaves names empty and writes only the
                                            ' tab.
                                            If j1 = 6 Then
                                                Dim names As New List(Of String)
                                                ' Column 4 holds the row type; rows of the solid
                                                ' types listed next keep their cell text instead of
                                                ' a lookup.
                                                Select Case Me.Table1.TableModel(i1, 4).Text
                                                    Case "Cuboid", "Enclosure", "Prism", "Solid_UserDefined"
                                                        StreamW.Write(Me.Table1.TableModel(i1, j1).Text & vbTab)
                                                        GoTo nextj1
                                                    Case Else
                                                        ' Column 1 holds the key used with each CMod
                                                        ' collection. A name missing from the collection
                                                        ' raises an exception, and the Catch below writes
                                                        ' the cell text instead.
                                                        Dim bcname As String = Me.Table1.TableModel(i1, 1).Text
                                                        Select Case Me.Table1.TableModel(i1, 4).Text
                                                            Case "Convection"
                                                                For Each su As GlbSurface.Surface In CMod.BCConvections(bcname).TSurfaces
                                                                    names.Add(su.ToString)
                                                                Next
                                                            Case "Current"
                                                                Dim c As BCCurrent.Current = CMod.BCCurrents(bcname)
                                                                For Each vr As GlbGeom.Solid In c.Solids
                                                                    names.Add(vr.ToString)
                                                                Next
                                                                For Each vr As GlbBlk.Block In c.Blocks
                                                                    names.Add(vr.ToString)
                                                                Next
                                                                For Each vr As GlbSurface.Surface In c.Surfaces
                                                                    names.Add(vr.ToString)
                                                                Next
                                                            Case "ExternalWire"
                                                                Dim e As BCExternalWire.ExternalWire = CMod.BCExternalWires(bcname)
                                                                For Each vr As GlbGeom.Solid In e.Solids
                                                                    names.Add(vr.ToString)
                                                                Next
                                                                For Each vr As GlbBlk.Block In e.Blocks
                                                                    names.Add(vr.ToString)
                                                                Next
                                                                For Each vr As GlbSurface.Surface In e.Surfaces
                                                                    names.Add(vr.ToString)
                                                                Next
                                                            Case "HeatFlux"
                                                                For Each su As GlbSurface.Surface In CMod.BCHeatFluxes(bcname).TSurfaces
                                                                    names.Add(su.ToString)
                                                                Next
                                                            Case "Radiation"
                                                                For Each su As GlbSurface.Surface In CMod.BCRadiations(bcname).TSurfaces
                                                                    names.Add(su.ToString)
                                                                Next
                                                            Case "Resistance"
                                                                For Each su As GlbSurface.Surface In CMod.BCResistances(bcname).TSurfaces
                                                                    names.Add(su.ToString)
                                                                Next
                                                            Case "Voltage"
                                                                Dim vlt As BCVoltage.Voltage = CMod.BCVoltages(bcname)
                                                                For Each vr As GlbGeom.Solid In vlt.Solids
                                                                    names.Add(vr.ToString)
                                                                Next
                                                                For Each vr As GlbBlk.Block In vlt.Blocks
                                                                    names.Add(vr.ToString)
                                                                Next
                                                                For Each vr As GlbSurface.Surface In vlt.Surfaces
                                                                    names.Add(vr.ToString)
                                                                Next
                                                            Case "HeatedVolume"
                                                                Dim hv As BCHeatedVolume.HeatedVolume = CMod.BCHeatedVolumes(bcname)
                                                                ' blnBlocks chooses between the volume's blocks and
                                                                ' its solids. Solids are added by Name here, while
                                                                ' every other branch uses ToString.
                                                                If hv.blnBlocks Then
                                                                    For Each vr As GlbBlk.Block In hv.Blocks
                                                                        names.Add(vr.ToString)
                                                                    Next
                                                                Else
                                                                    For Each vr As GlbGeom.Solid In hv.Solids
                                                                        names.Add(vr.Name)
                                                                    Next
                                                                End If
                                                            Case "Porosity"
                                                                For Each vr As GlbBlk.Block In CMod.BCPorosities(bcname).Blocks
                                                                    names.Add(vr.ToString)
                                                                Next
                                                            Case "Temperature"
                                                                Dim tmp As BCTemp.Temperature = CMod.BCTemperatures(bcname)
                                                                For Each vr As GlbGeom.Solid In tmp.Solids
                                                                    names.Add(vr.ToString)
                                                                Next
                                                                For Each vr As GlbBlk.Block In tmp.Blocks
                                                                    names.Add(vr.ToString)
                                                                Next
                                                                For Each vr As GlbSurface.Surface In tmp.Surfaces
                                                                    names.Add(vr.ToString)
                                                                Next
                                                            Case "PointSource"
                                                                For Each vr As GlbBlk.Block In CMod.BCPointSources(bcname).Blocks
                                                                    names.Add(vr.ToString)
                                                                Next
                                                        End Select
                                                End Select
                                                ' Joins the names with commas and trims the trailing
                                                ' one: {"A","B"} gives "A,B," and then "A,B". An
                                                ' empty list writes only the tab.
                                                Dim st As String = ""
                                                For Each s As String In names
                                                    st &= s & ","
                                                Next
                                                st = st.TrimEnd(","c)
                                                st &= vbTab
                                                StreamW.Write(st)
                                                GoTo nextj1
                                            ElseIf j1 = 8 Then
                                                Dim bcType As String = Me.Table1.TableModel(i1, 4).Text
                                                Dim names As New List(Of String)
                                                ' Solid rows are detected here with
                                                ' GlbGeom.isSolidTypeName instead of the fixed type
                                                ' list used for column 6.
                                                If GlbGeom.isSolidTypeName(bcType) Then
                                                    StreamW.Write(Me.Table1.TableModel(i1, j1).Text & vbTab)
                                                    GoTo nextj1
                                                Else
                                                    ' Looks the boundary condition up by its name in
                                                    ' column 1 and its type in column 4.
                                                    Dim bc As GlbBC.BC = User.getBCOfType(Me.Table1.TableModel(i1, 1).Text, Me.Table1.TableModel(i1, 4).Text)
                                                    If bc.DefVal.DataSW = DataSwitch.ON Then
                                                        For Each tab As GlbBC.VarTable In bc.DefVal.Tables
                                                            names.Add(tab.Name)
                                                        Next
                                                        For Each tab As GlbBC.VarFunct In bc.DefVal.Functs
                                                            names.Add(tab.Name)
                                                        Next
                                                    End If
                                                    Dim st As String = ""
                                                    For Each s As String In names
                                                        st &= s & ","
                                                    Next
                                                    st = st.TrimEnd(","c)
                                                    st &= vbTab
                                                    StreamW.Write(st)
                                                    GoTo nextj1
                                                End If
                                            Else
                                                ' Combo columns other than 6 and 8 are written as
                                                ' their displayed text.
                                                StreamW.Write(Me.Table1.TableModel(i1, j1).Text & vbTab)
                                                GoTo nextj1
                                            End If
                                        Catch ex As Exception
                                            'Comboboxes show the first one in array which is not the correct methode to modify
                                            StreamW.Write(Me.Table1.TableModel(i1, j1).Text & vbTab)
                                            GoTo nextj1
                                        End Try
                                    ElseIf TypeOf Me.Table1.ColumnModel.Columns(j1) Is CheckBoxColumn Then
                                        ' Check boxes are written as Yes or No instead of a
                                        ' Boolean value.
                                        If Me.Table1.TableModel(i1, j1).Checked Then
                                            StreamW.Write("Yes" & vbTab)
                                            GoTo nextj1
                                        Else
                                            StreamW.Write("No" & vbTab)
                                            GoTo nextj1
                                        End If
                                    End If
                                    ' Reached only by column types that the branches above do not
                                    ' handle, because each of those branches jumps to nextj1 after
                                    ' writing.
                                    StreamW.Write(Me.Table1.TableModel(i1, j1).Text & vbTab)
                                Else
                                    StreamW.Write("N/A" & vbTab)
                                End If
                            Catch ex As Exception
                                ' Any failure while reading a cell writes N/A, so one bad cell
                                ' does not stop the export.
                                StreamW.Write("N/A" & vbTab)
                            End Try
                        End If
' Jump target for every branch that has already written its cell, which keeps a cell from also
' reaching the generic write above.
nextj1:
                    Next
                    ' Ends the row's line after all of its visible columns are written.
                    StreamW.WriteLine()
                Next
                ' The writer is flushed only when every row has been written, and closed in any
                ' case. An exception before this point goes up to the caller.
                StreamW.Flush()
                Finally
                ' Closing the StreamWriter also closes the FileStream under it, so the second
                ' Close has no further effect.
                StreamW.Close()
                i.Close()
                End Try
                ' Runs only when the export succeeded, because an exception passes through the
                ' Finally to the caller.
                User.PrintComment("Listview Rows written to file < " & MDI3D.SaveFileDialog1.FileName & " >", False)
            End If
        Else
            User.PrintComment("No rows were in view when text was created", False)
        End If
    End Sub

    ''' <summary>
    ''' Reports any export failure, such as an I/O error, through User.PrintErr so the form stays
    ''' open.
    ''' </summary>
    Private Sub WriteCurrentToFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteCurrentToFileToolStripMenuItem.Click
        Try
            printListViewRowsText()
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub
#End Region

#Region "Filter"
    ''' <summary>
    ''' Keeps only the rows whose column 1 name matches the dialog text under the selected mode.
    ''' Both sides are lowercased, so matching ignores case. An empty text matches every row in all
    ''' three modes. If no mode is checked, no row matches and the table ends up empty.
    ''' </summary>
    Private Sub FilterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterToolStripMenuItem.Click
        Try
            Dim rt As DialogResult = frmListViewFilter.ShowDialog
            If rt = Windows.Forms.DialogResult.OK Then
                Dim rowDict As New Dictionary(Of String, Row)
                Dim contains As Boolean = frmListViewFilter.ContainsRadioButton.Checked
                Dim startsWith As Boolean = frmListViewFilter.StartsWithRadioButton.Checked
                Dim endsWith As Boolean = frmListViewFilter.EndsWithRadioButton.Checked
                Dim name As String = frmListViewFilter.NameTextBox.Text.ToLower

                For Each Row As Row In Me.Table1.TableModel.Rows
                    Dim bcname As String = ""
                    Dim bcType As String = ""
                    bcname = Me.Table1.TableModel(Row.Index, 1).Text
                    bcType = Me.Table1.TableModel(Row.Index, 4).Text
                    If contains Then
                        If bcname.ToLower.Contains(name) Then
                            ' The key joins the type and the name. A second row with the same type
                            ' and name makes Add throw, the Catch reports it, and the table is
                            ' left unchanged.
                            rowDict.Add(bcType & " " & bcname, Row)
                        End If
                    ElseIf startsWith Then
                        If bcname.ToLower.StartsWith(name) Then
                            rowDict.Add(bcType & " " & bcname, Row)
                        End If
                    ElseIf endsWith Then
                        If bcname.ToLower.EndsWith(name) Then
                            rowDict.Add(bcType & " " & bcname, Row)
                        End If
                    End If
                Next

                ' An upper bound of Count - 1 sizes the array to the match count; with no matches
                ' this is rws(-1), a zero-length array.
                Dim rws(rowDict.Count - 1) As Row
                Dim cnt As Integer = 0
                For Each rw As Row In rowDict.Values
                    rws(cnt) = rw
                    cnt += 1
                Next
                ' The old model is replaced rather than hidden, so excluded rows leave the view,
                ' and a later filter runs only over the rows already kept.
                Me.Table1.TableModel = New TableModel(rws)
            End If
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try

    End Sub
#End Region

#Region "Retranslate Solids"
    ''' <summary>
    ''' Collects the selected solids' names with a trailing space after each. The new Solid serves
    ''' only to call retranslate_solids with that string. An empty selection passes an empty string.
    ''' </summary>
    Private Sub RetranslateSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetranslateSolidsToolStripMenuItem.Click
        Try
            Dim tmpsol As New GlbGeom.Solid
            Dim solids As List(Of GlbGeom.Solid) = getSelectedSolids()
            Dim tmpstr As String = ""
            For Each sol As GlbGeom.Solid In solids
                tmpstr &= sol.Name & " "
            Next
            tmpsol.retranslate_solids(tmpstr)
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Same name-string build as retranslation, passed to merge_solids_blocks.
    ''' </summary>
    Private Sub MergeBlocksOfSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeBlocksOfSolidsToolStripMenuItem.Click
        Try
            Dim tmpsol As New GlbGeom.Solid
            Dim solids As List(Of GlbGeom.Solid) = getSelectedSolids()
            Dim tmpstr As String = ""
            For Each sol As GlbGeom.Solid In solids
                tmpstr &= sol.Name & " "
            Next
            tmpsol.merge_solids_blocks(tmpstr)
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Same name-string build, passed to split_disconnected_solids.
    ''' </summary>
    Private Sub RetranslateDisconnectedSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetranslateDisconnectedSolidsToolStripMenuItem.Click
        Try
            Dim tmpsol As New GlbGeom.Solid
            Dim solids As List(Of GlbGeom.Solid) = getSelectedSolids()
            Dim tmpstr As String = ""
            For Each sol As GlbGeom.Solid In solids
                tmpstr &= sol.Name & " "
            Next
            tmpsol.split_disconnected_solids(tmpstr)
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub
#End Region

#Region "SetTemperature"
    ''' <summary>
    ''' Asks for one temperature value in a dialog built at run time and applies it to every
    ''' selected solid. With no selection the thrown exception is reported through User.PrintErr and
    ''' no dialog appears.
    ''' </summary>
    Private Sub SetInitialTemperatureForSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetInitialTemperatureForSolidsToolStripMenuItem.Click

        Try
            Dim solids As List(Of GlbGeom.Solid) = getSelectedSolids()
            If solids.Count = 0 Then Throw New Exception("No solids selected to set the " & _
                                                         "initial temperature.")
            ' Using disposes the dialog and its controls once the value has been read from txt.
            Using frm As New Form
            Dim bt As New Button
            Dim txt As New TextBox
            frm.Controls.Add(txt)
            frm.Controls.Add(bt)
            ' Places the button 3 pixels below the text box and then sizes the form to fit both
            ' controls.
            bt.Top = txt.Top + txt.Height + 3
            ' With DialogResult set to OK, clicking the button closes the dialog with OK, and
            ' AcceptButton makes Enter do the same.
            bt.DialogResult = DialogResult.OK
            bt.Text = "Set"
            frm.Width = txt.Width + 15
            frm.Height = bt.Top + bt.Height + 35
            frm.Text = "Set Initial Temperatures"
            frm.ControlBox = True
            frm.MinimizeBox = False
            frm.MaximizeBox = False
            frm.AcceptButton = bt
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim tmpstr As String = ""
                For Each sol As GlbGeom.Solid In solids
                    ' This handler builds the names with ToString and trims the trailing space,
                    ' while the other handlers use Name.
                    tmpstr &= sol.ToString & " "
                Next
                tmpstr = tmpstr.TrimEnd
                Dim sol1 As New GlbGeom.Solid
                ' The text box contents are passed as typed.
                sol1.modify_solids_temperature(tmpstr, txt.Text)
                ' Reloads the list view so it shows the new temperatures.
                Load_ListViewCheckBoxes()
            End If
            End Using
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub
#End Region

#Region "AddResistanceToSolids"
    ''' <summary>
    ''' Opens the Solid Resistance tab and fills it in for the selected solids: create mode, the
    ''' names as the main solids, and the resistance applied to all solids. The resistance is not
    ''' created here.
    ''' </summary>
    Private Sub AddResistanceToSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddResistanceToSolidsToolStripMenuItem.Click
        Try
            Dim solids As List(Of GlbGeom.Solid) = getSelectedSolids()
            Dim tmpstr As String = ""
            For Each sol As GlbGeom.Solid In solids
                tmpstr &= sol.Name & " "
            Next
            ' Removes the trailing space left by the loop above.
            tmpstr = tmpstr.TrimEnd(" ")
            ' The frmSolResist fields are set only after AddTab has run.
            GlbFormDeclaration.AddTab(GlbFormDeclaration.TabFrmSolResist, GlbFormDeclaration.frmSolResist, _
                   "Solid Resistance", GlbFormDeclaration.FormEnum.SolidResist)
            GlbFormDeclaration.frmSolResist.CreateRadioButton.Checked = True
            GlbFormDeclaration.frmSolResist.txtMainSolid.Text = tmpstr
            GlbFormDeclaration.frmSolResist.chkResistToAllSolids.Checked = True
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub
#End Region

#Region "Add UserKeys for Solids"
    ''' <summary>
    ''' Passes the trimmed, space-separated solid names to create_userkeys_for_solids.
    ''' </summary>
    Private Sub AddUserKeysForSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddUserKeysForSolidsToolStripMenuItem.Click
        Try
            Dim solids As List(Of GlbGeom.Solid) = getSelectedSolids()
            Dim tmpstr As String = ""
            For Each sol As GlbGeom.Solid In solids
                tmpstr &= sol.Name & " "
            Next
            tmpstr = tmpstr.TrimEnd(" ")
            Dim uKey As New GlbKey.UserKey
            uKey.create_userkeys_for_solids(tmpstr)
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub
#End Region

#Region "Make Transparent"
    ''' <summary>
    ''' Transparent and opaque both go through makeTransparent and differ only in the flag.
    ''' </summary>
    Private Sub MakeTransparentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeTransparentToolStripMenuItem.Click
        Try
            makeTransparent(True)
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub MakeOpaqueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeOpaqueToolStripMenuItem.Click
        Try
            makeTransparent(False)
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Uses getSelectedSolidsNames, which returns the names already joined, instead of building the
    ''' string from getSelectedSolids.
    ''' </summary>
    Private Sub makeTransparent(ByVal transparent As Boolean)
        Dim solidNames As String = getSelectedSolidsNames()
        Dim tmpsol As New GlbGeom.Solid
        tmpsol.modify_solids_transparent(solidNames, transparent)
    End Sub

#End Region

#Region "Make Wireframe"
    ''' <summary>
    ''' Same pattern as makeTransparent, but calls modify_solids_wireframe.
    ''' </summary>
    Private Sub makeWireFrame(ByVal wireframe As Boolean)
        Dim solidNames As String = getSelectedSolidsNames()
        Dim tmpsol As New GlbGeom.Solid
        tmpsol.modify_solids_wireframe(solidNames, wireframe)
    End Sub

    ''' <summary>
    ''' Calls makeWireFrame with True; errors are reported through User.PrintErr.
    ''' </summary>
    Private Sub MakeWireframeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeWireframeToolStripMenuItem.Click
        Try
            makeWireFrame(True)
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub
#End Region

End Class
