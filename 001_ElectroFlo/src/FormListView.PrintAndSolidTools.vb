' Exports the list view's visible rows to a tab-separated file and runs menu actions on the rows
' or on the selected solids. The export walks every row and every visible column and turns each
' cell into text according to its column kind. For two combo-box columns it rebuilds a
' comma-joined list from the model's boundary-condition collections, using the name in column 1
' and the type in column 7 as lookup keys. The filter replaces the table model with the matching
' rows, so a later export writes only those rows. Each solid action gathers names from
' getSelectedSolids into a space-separated string and hands it to a Solid, a UserKey or the solid
' resistance form.
Imports System.IO
Imports System.Text
Imports XPTable.Models
Imports XPTable.Renderers
Imports XPTable.Editors
Imports XPTable.Sorting
Imports XPTable.Events
Imports Kitware.VTK

Partial Public Class FormListView
    Inherits System.Windows.Forms.Form

    '*****************************************
    '*****************************************
    Public Sub printListViewRowsText()
        'This procedure will print the information currently in the listview

        If Me.Table1.TableModel.Rows.Count <= 0 Then
            ' An empty table ends the export before any dialog opens, so no file is created.
            User.PrintComment("No rows were in view when text was created")
            Exit Sub
        End If
        ' The dialog belongs to the main window, so the name and filter set here replace whatever
        ' it held before. The default file name is the model's Name, and the content written below
        ' is the same tab-separated text whichever filter is picked.
        MDI3D.SaveFileDialog1.FileName = EMod.Name
        MDI3D.SaveFileDialog1.Filter = "Excel File (*.xls)|*.xls|Text Files (*.txt)|*.txt"

        Dim results As DialogResult
        results = MDI3D.SaveFileDialog1.ShowDialog()

        ' Cancelling or closing the dialog leaves the disk untouched, because the file is only
        ' created after OK.
        If results <> DialogResult.OK Then
            Exit Sub
        End If

        Dim fs As FileStream
        ' FileMode.Create overwrites an existing file of that name from zero length. ASCII
        ' encoding writes any character outside that range as a question mark, so names with such
        ' characters lose them in the file.
        fs = New System.IO.FileStream(MDI3D.SaveFileDialog1.FileName, FileMode.Create)
        Dim IOStream As New StreamWriter(fs, System.Text.Encoding.ASCII)
        ' The Finally closes the writer and the stream even when a write throws. In that case the
        ' success message after End Try is skipped, because the exception travels up to the menu
        ' handler.
        Try

        'Print the Column Text first
        Dim aColumn As XPTable.Models.Column
        ' The header line has one tab-ended cell per visible column, in column-model order. Data
        ' lines line up with it only because the loop below uses the same visibility test.
        For Each aColumn In Me.Table1.ColumnModel.Columns
            If aColumn.Visible = True Then
                IOStream.Write(aColumn.Text & Chr(9))
            End If
        Next aColumn
        IOStream.WriteLine()

        Dim i, j As Integer
        ' Columns are walked by their index in the column model, hidden ones included. This keeps
        ' j valid as a cell index in TableModel(i, j), and the fixed checks for 9 and 11 below do
        ' not shift when columns are hidden.
        For i = 0 To Me.Table1.TableModel.Rows.Count - 1
            For j = 0 To Me.Table1.ColumnModel.Columns.Count - 1
                If Me.Table1.ColumnModel.Columns(j).Visible = True Then
                    ' Any exception while formatting one cell writes N/A for that cell only, so
                    ' one bad row does not stop the export and every line keeps the same number of
                    ' fields.
                    Try
                        If Me.Table1.TableModel(i, j) Is Nothing Then
                            IOStream.Write("N/A" & ControlChars.Tab)
                        Else
                            ' Number cells use their Data value rather than their display text, so
                            ' the file gets the raw number without the column's formatting.
                            If TypeOf Me.Table1.ColumnModel.Columns(j) Is XPTable.Models.NumberColumn Then
                                IOStream.Write(Me.Table1.TableModel(i, j).Data & ControlChars.Tab)
                            ElseIf TypeOf Me.Table1.ColumnModel.Columns(j) Is XPTable.Models.ColorColumn Then
                                ' Color cells are written as the name returned by
                                ' User.getColorName instead of as the color value.
                                IOStream.Write(User.getColorName(Me.Table1.TableModel(i, j).Data) & ControlChars.Tab)
                            ElseIf TypeOf Me.Table1.ColumnModel.Columns(j) Is XPTable.Models.ComboBoxColumn Then
                                Try
                                    ' Column 9 is rebuilt from the model instead of copied from
                                    ' the cell. For a row whose column 7 type is a boundary
                                    ' condition, the field becomes the full list of objects that
                                    ' condition holds, found by the row name in column 1.
                                    If j = 9 Then

                                        Dim sItemList As New List(Of String)

                                        Select Case Me.Table1.TableModel(i, 7).Text  'ModType
                                            ' Solid rows keep the cell's own text; only the other
                                            ' types go through the lookup below.
                                            Case "Cuboid", "Enclosure", "Prism", "Solid_UserDefined"
                                                IOStream.Write(Me.Table1.TableModel(i, j).Text & ControlChars.Tab)
                                            Case Else
                                                Dim sModel As String = Me.Table1.TableModel(i, 1).Text 'Name
                                                Select Case Me.Table1.TableModel(i, 7).Text  'ModType
                                                    Case "Convection"
                                                        Dim tsurf As Surface
                                                        For Each tsurf In EMod.BCConvections.Item(sModel).TSurfaces
                                                            sItemList.Add(tsurf.ToString)
                                                        Next tsurf
                                                    Case "Current"
                                                        ' Current, ExternalWire, Voltage and Temperature all
                                                        ' list their solids first, then blocks, then
                                                        ' surfaces, so the field keeps that order.
                                                        Dim cur As BCCurrent.Current = EMod.BCCurrents.Item(sModel)
                                                        Dim sol As Solid
                                                        For Each sol In cur.Solids
                                                            sItemList.Add(sol.ToString)
                                                        Next
                                                        Dim bl As Block
                                                        For Each bl In cur.Blocks
                                                            sItemList.Add(bl.ToString)
                                                        Next
                                                        Dim ts As Surface
                                                        For Each ts In cur.Surfaces
                                                            sItemList.Add(ts.ToString)
                                                        Next ts
                                                    Case "ExternalWire"
                                                        Dim ew As BCExternalWire.ExternalWire = EMod.BCExternalWires.Item(sModel)
                                                        Dim sol As Solid
                                                        For Each sol In ew.Solids
                                                            sItemList.Add(sol.ToString)
                                                        Next
                                                        Dim bl As Block
                                                        For Each bl In ew.Blocks
                                                            sItemList.Add(bl.ToString)
                                                        Next
                                                        Dim ts As Surface
                                                        For Each ts In ew.Surfaces
                                                            sItemList.Add(ts.ToString)
                                                        Next ts
                                                    Case "HeatFlux"
                                                        Dim th As Surface
                                                        For Each th In EMod.BCHeatFluxes.Item(sModel).TSurfaces
                                                            sItemList.Add(th.ToString)
                                                        Next th
                                                    Case "Radiation"
                                                        Dim tr As Surface
                                                        For Each tr In EMod.BCRadiations.Item(sModel).TSurfaces
                                                            sItemList.Add(tr.ToString)
                                                        Next tr
                                                    Case "Resistance"
                                                        Dim ts As Surface
                                                        For Each ts In EMod.BCResistances.Item(sModel).TSurfaces
                                                            sItemList.Add(ts.ToString)
                                                        Next ts
                                                    Case "Voltage"
                                                        Dim v As BCVoltage.Voltage = EMod.BCVoltages.Item(sModel)
                                                        Dim sol As Solid
                                                        For Each sol In v.Solids
                                                            sItemList.Add(sol.ToString)
                                                        Next
                                                        Dim bl As Block
                                                        For Each bl In v.Blocks
                                                            sItemList.Add(bl.ToString)
                                                        Next
                                                        Dim ts As Surface
                                                        For Each ts In v.Surfaces
                                                            sItemList.Add(ts.ToString)
                                                        Next ts
                                                    Case "HeatedVolume"
                                                        Dim h As BCHeatedVolume.HeatedVolume = EMod.BCHeatedVolumes.Item(sModel)
                                                        Dim eblock As Block
                                                        ' Heated volumes list either their blocks or their
                                                        ' solids, depending on blnBlocks, never both. The
                                                        ' solid branch adds Name where the other branches
                                                        ' add ToString.
                                                        If h.blnBlocks Then
                                                            For Each eblock In h.Blocks
                                                                sItemList.Add(eblock.ToString)
                                                            Next
                                                        Else
                                                            Dim s As Solid
                                                            For Each s In h.Solids
                                                                sItemList.Add(s.Name)
                                                            Next s
                                                        End If
                                                    Case "Porosity"
                                                        Dim p As Block
                                                        For Each p In EMod.BCPorosities.Item(sModel).Blocks
                                                            sItemList.Add(p.ToString())
                                                        Next p

                                                    Case "Temperature"
                                                        Dim t As BCTemp.Temperature = EMod.BCTemperatures.Item(sModel)
                                                        Dim st As Solid
                                                        For Each st In t.Solids
                                                            sItemList.Add(st.ToString)
                                                        Next
                                                        Dim hblock As Block
                                                        For Each hblock In t.Blocks
                                                            sItemList.Add(hblock.ToString)
                                                        Next
                                                        Dim ht As Surface
                                                        For Each ht In t.Surfaces
                                                            sItemList.Add(ht.ToString)
                                                        Next ht
                                                    Case "PointSource"
                                                        Dim ps As Block
                                                        For Each ps In EMod.BCPointSources.Item(sModel).Blocks
                                                            sItemList.Add(ps.ToString)
                                                        Next ps
                                                End Select

                                                ' The list is joined with commas and the trailing
                                                ' one is dropped: items A and B give "A,B," then
                                                ' "A,B" plus a tab. A type not matched above leaves
                                                ' the list empty, so the field is written as a bare
                                                ' tab.
                                                Dim sPreText As String = ""
                                                For Each S As String In sItemList
                                                    sPreText &= S & ","
                                                Next S
                                                sPreText = sPreText.TrimEnd(",")
                                                sPreText &= ControlChars.Tab
                                                IOStream.Write(sPreText)
                                        End Select
                                    ElseIf j = 11 Then

                                        Dim sType As String

                                        ' Column 11 is rebuilt in the same way. Solid types, as
                                        ' judged by GlbGeom.isSolidTypeName, keep the cell text,
                                        ' while other rows list the names of the tables and then
                                        ' the functions held by the condition's default value.
                                        sType = Me.Table1.TableModel(i, 7).Text 'ModType

                                        Dim sItemList As New List(Of String)
                                        If GlbGeom.isSolidTypeName(sType) Then
                                            IOStream.Write(Me.Table1.TableModel(i, j).Text & ControlChars.Tab)
                                        Else
                                            Dim BC As BC
                                            ' The condition is found by its name and type. If
                                            ' anything in this lookup throws, the Catch below
                                            ' writes the plain cell text instead.
                                            BC = User.getBCOfType(Me.Table1.TableModel(i, 1).Text, (Me.Table1.TableModel(i, 7).Text))

                                            ' Names are collected only when DataSW equals 1. For
                                            ' any other value the list stays empty and the field
                                            ' is written empty.
                                            If BC.DefVal.DataSW = 1 Then
                                                Dim v As VarTable
                                                For Each v In BC.DefVal.Tables
                                                    sItemList.Add(v.Name)
                                                Next
                                                Dim f As VarFunct
                                                For Each f In BC.DefVal.Functs
                                                    sItemList.Add(f.Name)
                                                Next
                                            End If

                                            Dim sPreText As String = ""
                                            For Each S As String In sItemList
                                                sPreText &= S & ","
                                            Next S
                                            sPreText = sPreText.TrimEnd(",")
                                            sPreText &= ControlChars.Tab
                                            IOStream.Write(sPreText)
                                        End If
                                    Else
                                        ' Combo-box columns other than 9 and 11 are written as
                                        ' their display text.
                                        IOStream.Write(Me.Table1.TableModel(i, j).Text & ControlChars.Tab)
                                    End If
                                Catch ex As Exception
                                    ' This is the fallback for a failed lookup in columns 9 or 11,
                                    ' for example a row name missing from its collection. The
                                    ' cell's own text is written, so the field is never dropped.
                                    IOStream.Write(Me.Table1.TableModel(i, j).Text & ControlChars.Tab)
                                End Try
                            ElseIf TypeOf Me.Table1.ColumnModel.Columns(j) Is XPTable.Models.CheckBoxColumn Then
                                ' Check boxes become Yes or No in the file.
                                If Me.Table1.TableModel(i, j).Checked = True Then
                                    IOStream.Write("Yes" & ControlChars.Tab)
                                Else
                                    IOStream.Write("No" & ControlChars.Tab)
                                End If
                            Else
                                IOStream.Write(Me.Table1.TableModel(i, j).Text & ControlChars.Tab)
                            End If
                        End If
                    Catch ex As Exception
                        IOStream.Write("N/A" & ControlChars.Tab)
                    End Try
                End If
            Next j
            ' Every table row ends its line here, even when all of its cells fell back to N/A.
            IOStream.WriteLine()
        Next i

        IOStream.Flush()
        Finally
        IOStream.Close()
        fs.Close()
        End Try


        ' This runs only after the file was written and closed without an exception.
        User.PrintComment("Listview Rows written to file < " & MDI3D.SaveFileDialog1.FileName & " >")

    End Sub

    '*****************************************
    '*****************************************
    Private Sub WriteCurrentToFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteCurrentToFileToolStripMenuItem.Click
        ' Errors from the export, including failure to create the file, are reported through
        ' User.PrintErr and not raised further.
        Try
            'Print the information in the listview
            printListViewRowsText()

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    '*****************************************
    '*****************************************
    Private Sub FilterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterToolStripMenuItem.Click
        Try
            ' The filter is applied only when the dialog returns OK; otherwise the table is left
            ' as it was.
            Dim result As DialogResult = frmListViewFilter.ShowDialog()
            If result = DialogResult.OK Then
                ' Matches are keyed by type, a space, then name. If two rows give the same key,
                ' Dictionary.Add throws, the Catch reports it and the table model is not replaced.
                Dim selectedRows As New Dictionary(Of String, Row)
                Dim bContains, bStartsWith, bEndsWith As Boolean
                bContains = frmListViewFilter.ContainsRadioButton.Checked
                bStartsWith = frmListViewFilter.StartsWithRadioButton.Checked
                bEndsWith = frmListViewFilter.EndsWithRadioButton.Checked
                Dim txt As String
                ' Matching ignores case because both the search text and each row name are
                ' lowered. Empty text matches every row in all three modes, since Contains,
                ' StartsWith and EndsWith all return true for an empty string.
                txt = frmListViewFilter.NameTextBox.Text.ToLower
                For Each row As Row In Table1.TableModel.Rows
                    Dim rowName As String = ""
                    Dim rowModType As String = ""
                    rowName = Table1.TableModel(row.Index, 1).Text 'Name
                    rowModType = Table1.TableModel(row.Index, 7).Text 'ModType
                    ' Only the first checked mode applies; if none is checked, no row is added.
                    If bContains Then
                        If rowName.ToLower.Contains(txt) Then
                            selectedRows.Add(rowModType & " " & rowName, row)
                        End If
                    ElseIf bStartsWith Then
                        If rowName.ToLower.StartsWith(txt) Then
                            selectedRows.Add(rowModType & " " & rowName, row)
                        End If
                    ElseIf bEndsWith Then
                        If rowName.ToLower.EndsWith(txt) Then
                            selectedRows.Add(rowModType & " " & rowName, row)
                        End If
                    End If
                Next
                ' The matches are copied into an array sized to their count. With no matches the
                ' upper bound is -1, which gives an empty array and so an empty table.
                Dim rows(selectedRows.Count - 1) As XPTable.Models.Row
                Dim i As Integer = 0
                For Each row As XPTable.Models.Row In selectedRows.Values
                    rows(i) = row
                    i = i + 1
                Next
                ' The table's model is replaced by one holding only the matching rows. Rows
                ' filtered out are no longer in this table, so later actions here, including the
                ' text export, see only what remains.
                Table1.TableModel = New TableModel(rows)
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    '************************************************************
    '************************************************************
    Private Sub RetranslateSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetranslateSolidsToolStripMenuItem.Click

        Try
            ' Each solid action builds the same space-separated list of names, with the trailing
            ' space left in, and calls a method on a newly created Solid. An empty selection
            ' passes an empty string.
            Dim s As New Solid
            Dim Solids As List(Of Solid)
            Solids = Me.getSelectedSolids
            Dim SolList As String = ""
            For Each sol As Solid In Solids
                SolList &= sol.Name & " "
            Next
            s.retranslate_solids(SolList)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub
    '************************************************************
    '************************************************************
    Private Sub MergeBlocksOfSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeBlocksOfSolidsToolStripMenuItem.Click
        'This procedure will merge the blocks of the selected solids

        Try
            Dim s As New Solid
            Dim Solids As List(Of Solid)
            Solids = Me.getSelectedSolids
            Dim SolList As String = ""
            For Each sol As Solid In Solids
                SolList &= sol.Name & " "
            Next
            ' This is the same name list as above, passed to merge_solids_blocks.
            s.merge_solids_blocks(SolList)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub
    '************************************************************
    '************************************************************
    Private Sub RetranslateDisconnectedSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetranslateDisconnectedSolidsToolStripMenuItem.Click
        '************************************************************

        Try
            Dim s As New Solid
            Dim Solids As List(Of Solid)
            Solids = Me.getSelectedSolids
            Dim SolList As String = ""
            For Each sol As Solid In Solids
                SolList &= sol.Name & " "
            Next
            ' This is the same name list, passed to split_disconnected_solids.
            s.split_disconnected_solids(SolList)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub


    '*****************************************
    '*****************************************
    Private Sub SetInitialTemperatureForSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetInitialTemperatureForSolidsToolStripMenuItem.Click
        'This procedure will set the initial temperature for the selected solids

        Try
            Dim Solids As List(Of Solid)
            Solids = Me.getSelectedSolids

            ' The action stops before the prompt when nothing is selected, and the message reaches
            ' the user through the outer Catch.
            If Solids.Count = 0 Then Throw New Exception("No solids selected to set the initial temperature.")
            'enter new temperature

            'We need the temperature, so lets create a simple form
            Dim frmTemp As New Form
            ' A small dialog is built in code: a text box with a Set button placed 3 pixels below
            ' it. The button closes the form with OK and is also the accept button, so Enter
            ' confirms.
            Dim btn As New Button
            Dim txttemp As New TextBox
            frmTemp.Controls.Add(txttemp)
            frmTemp.Controls.Add(btn)
            btn.Top = txttemp.Top + txttemp.Height + 3
            btn.DialogResult = DialogResult.OK
            btn.Text = "Set"
            frmTemp.Width = txttemp.Width + 15
            frmTemp.Height = btn.Top + btn.Height + 35
            frmTemp.Text = "Set Initial Temperatures"
            frmTemp.ControlBox = True
            frmTemp.MinimizeBox = False
            frmTemp.MaximizeBox = False
            frmTemp.AcceptButton = btn
            Try
            ' Closing the form by its control box does not return OK, so nothing changes.
            If frmTemp.ShowDialog = DialogResult.OK Then
                Dim SolList As String = ""
                For Each sol As Solid In Solids
                    ' This list uses ToString and has its trailing space trimmed, unlike the
                    ' retranslate, merge and split actions above.
                    SolList &= sol.ToString & " "
                Next sol
                SolList = SolList.TrimEnd
                Dim s As New Solid
                ' The raw text of the text box is passed on as the temperature; nothing here
                ' parses or checks it.
                s.modify_solids_temperature(SolList, txttemp.Text)
                ' Load_ListViewCheckBoxes runs only when the change was applied without throwing.
                Me.Load_ListViewCheckBoxes()
            End If
            Finally
                ' A form shown with ShowDialog is not disposed when it closes, so the Finally
                ' disposes it on every path, including when the change throws.
                frmTemp.Dispose()
            End Try
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Opens the solid resistance tab and fills it in: create mode, the selected solid names
    ''' separated by spaces with the trailing one trimmed, and the option for all solids checked.
    ''' </summary>
    Private Sub AddResistanceToSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddResistanceToSolidsToolStripMenuItem.Click
        Dim Solids As List(Of Solid)
        Dim SolidList As String
        Try
            Solids = getSelectedSolids()
            SolidList = ""
            For Each sol As Solid In Solids
                SolidList &= sol.Name & " "
            Next
            SolidList = SolidList.TrimEnd(" ")
            ' The tab is opened before any of frmSolResist's controls are set.
            AddTab(TabFrmSolResist, frmSolResist, "Solid Resistance", FormEnum.SolidResist)
            frmSolResist.CreateRadioButton.Checked = True
            frmSolResist.txtMainSolid.Text = SolidList
            frmSolResist.chkResistToAllSolids.Checked = True
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub AddUserKeysForSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddUserKeysForSolidsToolStripMenuItem.Click
        'This procedure will create a userkey for all physical solids
        Dim Solids As List(Of Solid)
        Dim SolidList As String
        Try
            ' The names of the selected solids, not of every solid, go to
            ' create_userkeys_for_solids, separated by spaces with the trailing space trimmed.
            Solids = getSelectedSolids()
            SolidList = ""
            For Each sol As Solid In Solids
                SolidList &= sol.Name & " "
            Next
            SolidList = SolidList.TrimEnd(" ")
            '---------------

            Dim u As New UserKey
            u.create_userkeys_for_solids(SolidList)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub MakeTransparentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeTransparentToolStripMenuItem.Click
        'Changing opacity to voxels

        Try

            ' Passes True to makeTransparent; any error it raises is reported through
            ' User.PrintErr.
            makeTransparent(True)

        Catch ex As Exception

            User.PrintErr(ex)

        End Try

    End Sub

End Class
