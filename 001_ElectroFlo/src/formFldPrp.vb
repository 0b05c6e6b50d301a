''' <summary>
''' Shows a fluid's property table in a grid and lets the user either pick a library fluid from
''' Fluids for the model or type in a fluid of the model's own. Two radio buttons switch between
''' these modes: UserRadioButton_CheckedChanged moves the panels and relabels the buttons, and
''' showing the form fills the combo box and, for a fluid owned by the model, fills the grid from
''' EMod.Fluid_Current. Picking a combo entry refills the grid from that library fluid. Save and
''' Select both turn the grid rows into one bracketed text definition and pass it to FluidE. Grid
''' access goes through setCell, getCellVal and isCellBlank, which number rows from 2 and columns
''' from 1.
''' </summary>
Public Class formFldPrp
    Inherits ControlTemplate
    ''' <summary>
    ''' Values of FluidE.UserSw: 1 marks the fluid set as the model's own.
    ''' </summary>
    Private Enum LibrarySwitch As Byte
        Library = 0
        Model = 1
    End Enum
    'This form will be used for two things; selecting a fluid for the model, and creating a new fluid for the library

    Public Sub setNumRows(ByVal numRows As Integer)
        ' The grid gets one row more than the data count, so three property records give a
        ' RowCount of 4.
        dgvProps.RowCount = numRows + 1
    End Sub
    ''' <summary>
    ''' Rows start at 2 and columns at 1, so setCell(2, 1, x) writes grid row 0, column 0.
    ''' getCellVal and isCellBlank use the same offsets.
    ''' </summary>
    Public Sub setCell(ByVal rowInd As Integer, ByVal colInd As Integer, ByVal val As Object)
        'Does not check anything; to make it easier to enter garbage and trap for errors later
        User.setCellValueOfDGV(dgvProps, rowInd - 2, colInd - 1, val)
    End Sub
    Public Function getCellVal(ByVal rowInd As Integer, ByVal colInd As Integer) As String
        Return User.getCellValueFromDGV(dgvProps, rowInd - 2, colInd - 1)
    End Function
    Public Function isCellBlank(ByVal rowInd As Integer, ByVal colInd As Integer) As Boolean
        Return User.isDGVCellValueBlank(dgvProps, rowInd - 2, colInd - 1)
    End Function
    Public Sub ClearCells()
        ' Removes every grid row. Clear_SS and btnClear_Click both end here.
        dgvProps.Rows.Clear()
    End Sub
    Public Sub setColumnHeader(ByVal colInd As Integer, ByVal txt As String)
        ' Columns are counted from 1, so setColumnHeader(1, txt) renames grid column 0.
        dgvProps.Columns(colInd - 1).HeaderText = txt
    End Sub
  
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmFldPrp)
        Catch ex As Exception
            Call User.PrintErr(ex)
        End Try
    End Sub
    Private Sub UserRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserRadioButton.CheckedChanged
        Try
            ' In user mode the name panel takes the library group's place. The grid and then the
            ' bottom panel are stacked under it with 3-pixel gaps, so the layout follows whatever
            ' height the panels have.
            If UserRadioButton.Checked = True Then
                LibraryGroupBox.Visible = False

                NamePanel.Left = LibraryGroupBox.Left
                NamePanel.Visible = True
                dgvProps.Top = NamePanel.Top + NamePanel.Height + 3

                BottomPanel.Top = dgvProps.Top + dgvProps.Height + 3

                SaveButton.Text = "Add to Library"
                ' The name box starts with the current model fluid's name. If that name is already
                ' in Fluids, Select modifies that entry.
                NameTextBox.Text = EMod.Fluid_Current.Name
                SelectButton.Text = "Apply Changes"
            Else 'Library
                ' In library mode the grid moves back under the library group, and the bottom
                ' panel follows the grid.
                dgvProps.Top = LibraryGroupBox.Top + LibraryGroupBox.Height + 3
                BottomPanel.Top = dgvProps.Top + dgvProps.Height + 3

                LibraryGroupBox.Visible = True
                NamePanel.Visible = False

                SaveButton.Text = "Save Changes to Library"
                SelectButton.Text = "Select Fluid"

                Dim i As Integer
                ' The combo is rebuilt from Fluids on each switch, so fluids added since the last
                ' switch appear.
                cbofluid.Items.Clear()
                For i = 0 To Fluids.Count - 1
                    cbofluid.Items.Add(Fluids(i))
                Next
                ' Any failure to select the current fluid is swallowed, so the mode switch still
                ' completes.
                Try
                    cbofluid.SelectedItem = EMod.Fluid_Current
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            Call User.PrintErr(ex)
        End Try
    End Sub

    Private Sub formFldPrp_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Try
            Dim i As Integer

            cbofluid.Items.Clear()
            For i = 0 To Fluids.Count - 1
                cbofluid.Items.Add(Fluids(i))
            Next
            ' A fluid marked as the model's own opens in user mode. Checking UserRadioButton runs
            ' its CheckedChanged handler, which lays out the panels before the grid is filled.
            If EMod.Fluid_Current.UserSw = LibrarySwitch.Model Then
                UserRadioButton.Checked = True

                Call Clear_SS()

                Dim NumRows As Integer
                NumRows = EMod.Fluid_Current.FluidProps.Count
                Call setNumRows(NumRows)

                Dim Ctr As Integer

                Dim Temperature As Single
                Dim Density As Single
                Dim Specific_Heat As Single
                Dim Conductivity As Single
                Dim Viscosity As Single
                Dim Expansion As Single
                ' Each stored property record becomes one grid row. Record Ctr goes to row number
                ' Ctr + 2, which is grid row Ctr, with columns 1 to 6 holding temperature,
                ' density, specific heat, conductivity, viscosity and expansion.
                For Ctr = 0 To EMod.Fluid_Current.FluidProps.Count - 1
                    Temperature = EMod.Fluid_Current.FluidProps(Ctr).Temp
                    Density = EMod.Fluid_Current.FluidProps(Ctr).Rho
                    Specific_Heat = EMod.Fluid_Current.FluidProps(Ctr).Cp
                    Conductivity = EMod.Fluid_Current.FluidProps(Ctr).K
                    Viscosity = EMod.Fluid_Current.FluidProps(Ctr).Mu
                    Expansion = EMod.Fluid_Current.FluidProps(Ctr).Beta

                    ' Stored values are SI. Each one is converted for display in place, and the
                    ' converted value is read back from the same variable before it is written.
                    Call User.Convert_Value_From_SI(Temperature, EnumUnitE.Temperature)
                    Call User.Convert_Value_From_SI(Density, EnumUnitE.Density)
                    Call User.Convert_Value_From_SI(Specific_Heat, EnumUnitE.Specific_Heat)
                    Call User.Convert_Value_From_SI(Conductivity, EnumUnitE.Conductivity)
                    Call User.Convert_Value_From_SI(Viscosity, EnumUnitE.Viscosity)
                    Call User.Convert_Value_From_SI(Expansion, EnumUnitE.Thermal_Expansion_Coef)

                    Call setCell(Ctr + 2, 1, Temperature)
                    Call setCell(Ctr + 2, 2, Density)
                    Call setCell(Ctr + 2, 3, Specific_Heat)
                    Call setCell(Ctr + 2, 4, Conductivity)
                    Call setCell(Ctr + 2, 5, Viscosity)
                    Call setCell(Ctr + 2, 6, Expansion)
                Next
            Else
                ' A library fluid is shown by putting its name in the combo text.
                cbofluid.Text = EMod.Fluid_Current.Name
            End If
        Catch ex As Exception
            Call User.PrintErr(ex)
        End Try
    End Sub

    Private Sub cbofluid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbofluid.SelectedIndexChanged
        Try
            Dim i As Integer

            i = 0
            ' A case-insensitive linear search by name, in which i stops at the match. The
            ' not-found test comes after the match test, so a match in the last slot exits before
            ' the throw. With 3 fluids and no match, i reaches 2 and the exception is raised.
            For i = 0 To Fluids.Count - 1
                If cbofluid.Text.ToLower = Fluids(i).Name.ToLower Then Exit For
                If i = Fluids.Count - 1 Then Throw New Exception("Fluid < " + cbofluid.Text + " > not found")
            Next
            ' The grid is cleared before it is refilled, so a shorter table leaves no old rows
            ' behind.
            Call Clear_SS()

            Dim NumRows As Integer
            NumRows = Fluids(i).FluidProps.Count
            Call setNumRows(NumRows)

            Dim Ctr As Integer

            Dim Temperature As Single
            Dim Density As Single
            Dim Specific_Heat As Single
            Dim Conductivity As Single
            Dim Viscosity As Single
            Dim Expansion As Single
            ' Uses the same row numbering, column order and unit conversion as
            ' formFldPrp_VisibleChanged.
            For Ctr = 0 To Fluids(i).FluidProps.Count - 1
                Temperature = Fluids(i).FluidProps(Ctr).Temp
                Density = Fluids(i).FluidProps(Ctr).Rho
                Specific_Heat = Fluids(i).FluidProps(Ctr).Cp
                Conductivity = Fluids(i).FluidProps(Ctr).K
                Viscosity = Fluids(i).FluidProps(Ctr).Mu
                Expansion = Fluids(i).FluidProps(Ctr).Beta

                Call User.Convert_Value_From_SI(Temperature, EnumUnitE.Temperature)
                Call User.Convert_Value_From_SI(Density, EnumUnitE.Density)
                Call User.Convert_Value_From_SI(Specific_Heat, EnumUnitE.Specific_Heat)
                Call User.Convert_Value_From_SI(Conductivity, EnumUnitE.Conductivity)
                Call User.Convert_Value_From_SI(Viscosity, EnumUnitE.Viscosity)
                Call User.Convert_Value_From_SI(Expansion, EnumUnitE.Thermal_Expansion_Coef)

                Call setCell(Ctr + 2, 1, Temperature)
                Call setCell(Ctr + 2, 2, Density)
                Call setCell(Ctr + 2, 3, Specific_Heat)
                Call setCell(Ctr + 2, 4, Conductivity)
                Call setCell(Ctr + 2, 5, Viscosity)
                Call setCell(Ctr + 2, 6, Expansion)
            Next
        Catch ex As Exception
            Call User.PrintErr(ex)
        End Try
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Try

            Dim FluidDefStr As String = ""
            Dim Ctr As Integer
            ' Ctr runs from 2 to RowCount + 1, which in the 2-based numbering of getCellVal covers
            ' grid rows 0 to RowCount - 1.
            For Ctr = 2 To dgvProps.RowCount + 1
                'first check for empty rows
                Dim ret As Byte = CheckRow(dgvProps, Ctr)
                ' CheckRow code 1 ends the save before any fluid is changed. Code 2 adds nothing
                ' for that row, and the loop goes on to later rows.
                If ret = 1 Then Exit Sub
                If ret = 2 Then 'empty row => end of data
                Else
                    ' Each kept row becomes six space-separated cell texts in brackets, with rows
                    ' joined directly. For example, two rows give "[20 998 4182 0.6 0.001
                    ' 0.0002][40 992 4179 0.63 0.00065 0.00038]". The cells go in as grid text in
                    ' display units.
                    FluidDefStr = FluidDefStr & "["
                    Dim FldCtr As Integer
                    For FldCtr = 1 To 5
                        FluidDefStr = FluidDefStr & getCellVal(Ctr, FldCtr) & " "
                    Next
                    FluidDefStr = FluidDefStr & getCellVal(Ctr, 6)
                    FluidDefStr = FluidDefStr & "]"
                End If
            Next
            Dim MyFluid As FluidE = New FluidE

            ' Library mode modifies the fluid named in the combo, and user mode creates one named
            ' by the name box.
            If LibraryRadioButton.Checked = True Then
                'Set Fluid from Library
                Call MyFluid.modify_fluid(cbofluid.Text, FluidDefStr)
            Else
                Call MyFluid.create_fluid(NameTextBox.Text, FluidDefStr)
            End If

            ' The globals are written to XML after either change.
            Call SaveGlobalsXML()

        Catch ex As Exception
            Call User.PrintErr(ex)
        End Try
    End Sub
    Private Sub SelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton.Click
        Try

            Dim index As Integer

            If LibraryRadioButton.Checked = True Then
                index = cbofluid.SelectedIndex
                ' A typed name that matches no list entry leaves SelectedIndex at -1 and is
                ' rejected here.
                If index < 0 Or index > Fluids.Count - 1 Then
                    Throw New Exception("Invalid Fluid selected")
                End If
                ' The model fluid is chosen by the combo text, not by the index.
                Call EMod.set_current_model_fluid(cbofluid.Text)
            Else
                ' Builds the same bracketed string as SaveButton_Click. A CheckRow code of 1 exits
                ' before any fluid is changed.
                Dim FluidDefStr As String = ""
                Dim Ctr As Integer
                For Ctr = 2 To dgvProps.RowCount + 1
                    'first check for empty rows
                    Dim ret As Byte = CheckRow(dgvProps, Ctr)
                    If ret = 1 Then Exit Sub
                    If ret = 2 Then 'empty row => end of data
                    Else
                        FluidDefStr = FluidDefStr & "["
                        Dim FldCtr As Integer
                        For FldCtr = 1 To 5
                            FluidDefStr = FluidDefStr & getCellVal(Ctr, FldCtr) & " "
                        Next
                        FluidDefStr = FluidDefStr & getCellVal(Ctr, 6)
                        FluidDefStr = FluidDefStr & "]"
                    End If
                Next
                Dim MyFluid As FluidE = New FluidE
                'add string to global library - if already exists, run the modify 
                If User.ObjectExistsInList(NameTextBox.Text, Fluids) Then
                    Call MyFluid.modify_fluid(NameTextBox.Text, FluidDefStr)
                Else
                    Call MyFluid.create_fluid(NameTextBox.Text, FluidDefStr)
                    'set as current
                    Call EMod.set_current_model_fluid(MyFluid.Name)
                    ' The new fluid is made current first, and then the last entry of Fluids is
                    ' removed. Swapping the two calls would run set_current_model_fluid after that
                    ' removal.
                    Fluids.RemoveAt(Fluids.Count - 1)
                End If

            End If
        Catch ex As Exception
            Call User.PrintErr(ex)
        End Try
    End Sub
    Private Sub formFldPrp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The form starts with an empty grid.
            Call Clear_SS()

        Catch ex As Exception
            Call User.PrintErr(ex)
        End Try
    End Sub
    Private Sub Clear_SS()
        Call ClearCells()
    End Sub

    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        Try
            ' Clipboard contents go straight into dgvProps. They are only checked when Save or
            ' Select run CheckRow on each row.
            Call EUtil.pastefromclipboardtodatagridview(dgvProps)
        Catch ex As Exception
            Call User.PrintErr(ex)
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            Call ClearCells()
        Catch ex As Exception
            Call User.PrintErr(ex)
        End Try
    End Sub

End Class
