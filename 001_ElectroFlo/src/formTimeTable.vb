' Drives a form for creating, editing and deleting value tables whose values depend on one or two
' of X, Y, Z, time or temperature, held in the model's table list. The checkboxes pick the
' variables and set the grid's column headers. Choosing a table in the combo box loads its rows
' into the grid. Apply packs the grid rows into a bracketed text string and hands it to the
' table's create or modify routine. The NewTable flag, set by CreateMode and cleared by
' ModifyMode, decides which of the two routines Apply calls. The isRefreshing flag keeps the combo
' box's selection handler quiet while the list is being rebuilt.
Option Explicit On

Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbUtilityE

Public Class formTimeTable

    ''' <summary>
    ''' Name of the last table that Apply created or modified. For a modify it is taken from the
    ''' name box, not from the table object.
    ''' </summary>
    Public lastCreatedTable As String

    ''' <summary>
    ''' Sets the grid to one row more than the number asked for; for example, a table with 4 entries
    ''' gives 5 grid rows.
    ''' </summary>
    Sub setNumRows(ByVal numRows As Integer)
        Me.dgvTableProps.RowCount = numRows + 1


    End Sub

    ''' <summary>
    ''' Callers use row numbers that start at 2 and column numbers that start at 1. The offsets turn
    ''' them into the grid's zero-based indices, so setCell(2, 1, v) writes grid row 0, column 0.
    ''' Loops over zero-based entries j therefore pass j + 2.
    ''' </summary>
    Public Sub setCell(ByVal rowInd As Integer, ByVal colInd As Integer, ByVal val As Object)
        User.setCellValueOfDGV(dgvTableProps, rowInd - 2, colInd - 1, val)
    End Sub


    ''' <summary>
    ''' Uses the same row and column numbering as setCell: row 2, column 1 is the grid's first cell.
    ''' </summary>
    Public Function getCellVal(ByVal rowInd As Integer, ByVal colInd As Integer) As String
        getCellVal = User.getCellValueFromDGV(dgvTableProps, rowInd - 2, colInd - 1)
    End Function

    ''' <summary>
    ''' Uses the same numbering as setCell. Apply uses it to tell empty rows from rows that are only
    ''' partly filled.
    ''' </summary>
    Public Function isCellBlank(ByVal rowInd As Integer, ByVal colInd As Integer) As Boolean
        isCellBlank = User.isDGVCellValueBlank(dgvTableProps, rowInd - 2, colInd - 1)
    End Function

    ''' <summary>
    ''' Removes every grid row, so the next table loaded or typed starts from an empty grid.
    ''' </summary>
    Public Sub ClearCells()

        Me.dgvTableProps.Rows.Clear()

    End Sub

    ''' <summary>
    ''' The column number is one-based, so column 1 is the grid's first column.
    ''' </summary>
    Public Sub setColumnHeader(ByVal colInd As Integer, ByVal txt As String)

        Me.dgvTableProps.Columns(colInd - 1).HeaderText = txt

    End Sub

    ''' <summary>
    ''' One button serves both actions, and its caption records the current mode. While it reads
    ''' "Create New Table", a click enters create mode; otherwise the click returns to modify mode.
    ''' </summary>
    Private Sub CreateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateButton.Click
        Try

            If CreateButton.Text = "Create New Table" Then
                CreateMode()
            Else

                ModifyMode()
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to editing existing tables. It re-enables table selection and delete,
    ''' refills the combo box from the model's table list and selects the first table, or blanks the
    ''' box when there are none. Selecting a table here can fire the combo's selection handler,
    ''' which loads that table into the grid. Clearing NewTable makes Apply modify a table instead
    ''' of creating one.
    ''' </summary>
    Sub ModifyMode()

        CreateButton.Text = "Create New Table"
        cbotable.Enabled = True
        DeleteButton.Enabled = True

        cbotable.Items.Clear()

        For i = 0 To EMod.Tables.Count - 1
            cbotable.Items.Add(EMod.Tables(i))
        Next

        If EMod.Tables.Count = 0 Then
            cbotable.Text = ""
        Else
            cbotable.Text = EMod.Tables(0).Name
            cbotable.SelectedItem = EMod.Tables(0)
        End If

        NewTable = 0

    End Sub


    ''' <summary>
    ''' Locks out table selection and delete so Apply will create a new table. It proposes a name
    ''' from "Table_" plus the next free index among the existing tables, then sets the headers from
    ''' the current checkboxes.
    ''' </summary>
    Sub CreateMode()
        cbotable.Enabled = False
        CreateButton.Text = "Modify Table"
        DeleteButton.Enabled = False
        NewTable = 1
        NameTextBox.Text = "Table_" & CStr(User.getNextNameIndex("Table_", EMod.Tables))

        SetSheetHeaders()
    End Sub

    ''' <summary>
    ''' Builds the headers from the checkboxes in a fixed order: X before Y before Z, then
    ''' temperature, then time. For time, the step option gives two time columns (Time1, Time2)
    ''' before Value, while the other option gives a single Time column.
    ''' </summary>
    Private Sub SetSheetHeaders()

        If XCheckBox.Checked Then
            If YCheckBox.Checked Then

                setColumnHeader(1, "X")
                setColumnHeader(2, "Y")
                setColumnHeader(3, "Value")

            ElseIf ZCheckBox.Checked Then

                setColumnHeader(1, "X")
                setColumnHeader(2, "Z")
                setColumnHeader(3, "Value")

            Else

                setColumnHeader(1, "X")
                setColumnHeader(2, "Value")

            End If

        ElseIf YCheckBox.Checked Then
            If ZCheckBox.Checked Then

                setColumnHeader(1, "Y")
                setColumnHeader(2, "Z")
                setColumnHeader(3, "Value")

            Else

                setColumnHeader(1, "Y")
                setColumnHeader(2, "Value")


            End If
        ElseIf ZCheckBox.Checked Then
            setColumnHeader(1, "Z")
            setColumnHeader(2, "Value")
        ElseIf TempCheckBox.Checked Then
            setColumnHeader(1, "Temp")
            setColumnHeader(2, "Value")

        ElseIf TimeCheckBox.Checked Then
            If StepRadio.Checked Then
                setColumnHeader(1, "Time1")
                setColumnHeader(2, "Time2")
                setColumnHeader(3, "Value")
            Else
                setColumnHeader(1, "Time")
                setColumnHeader(2, "Value")
                setColumnHeader(3, "")
            End If
        End If


    End Sub


    ''' <summary>
    ''' Set true while the visibility handler rebuilds the combo box list, so the selection handler
    ''' ignores those programmatic selections.
    ''' </summary>
    Dim isRefreshing As Boolean = False

    ''' <summary>
    ''' Allows at most two of X, Y and Z. Unchecking the box here raises this handler again with the
    ''' box cleared, and that pass redraws the headers for the remaining two. The thrown message is
    ''' then reported through PrintErr. Checking any spatial box also clears the temperature and
    ''' time boxes.
    ''' </summary>
    Private Sub XCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XCheckBox.CheckedChanged
        'setting this when boxes in the IV Groupbox change.
        Try
            If XCheckBox.Checked Then
                If YCheckBox.Checked And ZCheckBox.Checked Then

                    XCheckBox.Checked = False
                    Throw New Exception("Only 2 independent variables may be selected")
                Else
                    TempCheckBox.Checked = False
                    TimeCheckBox.Checked = False

                    If YCheckBox.Checked Then
                        setColumnHeader(1, "X")
                        setColumnHeader(2, "Y")
                        setColumnHeader(3, "Value")
                    ElseIf ZCheckBox.Checked Then
                        setColumnHeader(1, "X")
                        setColumnHeader(2, "Z")
                        setColumnHeader(3, "Value")
                    Else
                        setColumnHeader(1, "X")
                        setColumnHeader(2, "Value")
                        setColumnHeader(3, "")
                    End If
                End If

            Else
                ' X was just cleared, so the headers are rebuilt from whatever Y and Z remain. Y
                ' is always placed before Z.
                If YCheckBox.Checked And ZCheckBox.Checked Then
                    setColumnHeader(1, "Y")
                    setColumnHeader(2, "Z")
                    setColumnHeader(3, "Value")
                ElseIf YCheckBox.Checked Then
                    setColumnHeader(1, "Y")
                    setColumnHeader(2, "Value")
                    setColumnHeader(3, "")
                ElseIf ZCheckBox.Checked Then
                    setColumnHeader(1, "Z")
                    setColumnHeader(2, "Value")
                    setColumnHeader(3, "")
                End If

            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same rules as the X handler: at most two spatial variables, and checking Y
    ''' clears temperature and time. The headers always list the checked variables in X, Y, Z order.
    ''' </summary>
    Private Sub YCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YCheckBox.CheckedChanged
        Try
            If YCheckBox.Checked Then
                If XCheckBox.Checked And ZCheckBox.Checked Then

                    YCheckBox.Checked = False
                    Throw New Exception("Only 2 independent variables may be selected")
                Else
                    TempCheckBox.Checked = False
                    TimeCheckBox.Checked = False

                    If XCheckBox.Checked Then
                        setColumnHeader(1, "X")
                        setColumnHeader(2, "Y")
                        setColumnHeader(3, "Value")
                    ElseIf ZCheckBox.Checked Then
                        setColumnHeader(1, "Y")
                        setColumnHeader(2, "Z")
                        setColumnHeader(3, "Value")
                    Else
                        setColumnHeader(1, "Y")
                        setColumnHeader(2, "Value")
                        setColumnHeader(3, "")
                    End If

                End If

            Else
                ' Y was just cleared; X and Z, whichever remain, decide the headers.
                If XCheckBox.Checked And ZCheckBox.Checked Then

                    setColumnHeader(1, "X")
                    setColumnHeader(2, "Z")
                    setColumnHeader(3, "Value")
                ElseIf XCheckBox.Checked Then
                    setColumnHeader(1, "X")
                    setColumnHeader(2, "Value")
                    setColumnHeader(3, "")
                ElseIf ZCheckBox.Checked Then
                    setColumnHeader(1, "Z")
                    setColumnHeader(2, "Value")
                    setColumnHeader(3, "")
                End If

            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Follows the same rules as the X and Y handlers. When Z is paired with X or Y, it always goes
    ''' in the second column.
    ''' </summary>
    Private Sub ZCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZCheckBox.CheckedChanged
        Try
            If ZCheckBox.Checked Then
                If XCheckBox.Checked And YCheckBox.Checked Then

                    ZCheckBox.Checked = False
                    Throw New Exception("Only 2 independent variables may be selected")
                Else
                    TempCheckBox.Checked = False
                    TimeCheckBox.Checked = False
                    If XCheckBox.Checked Then
                        setColumnHeader(1, "X")
                        setColumnHeader(2, "Z")
                        setColumnHeader(3, "Value")
                    ElseIf YCheckBox.Checked Then
                        setColumnHeader(1, "Y")
                        setColumnHeader(2, "Z")
                        setColumnHeader(3, "Value")
                    Else
                        setColumnHeader(1, "Z")
                        setColumnHeader(2, "Value")
                        setColumnHeader(3, "")
                    End If
                End If
            Else
                ' Z was just cleared; X and Y, whichever remain, decide the headers.
                If XCheckBox.Checked And YCheckBox.Checked Then

                    setColumnHeader(1, "X")
                    setColumnHeader(2, "Y")

                    setColumnHeader(3, "Value")
                ElseIf XCheckBox.Checked Then
                    setColumnHeader(1, "X")
                    setColumnHeader(2, "Value")
                    setColumnHeader(3, "")
                ElseIf YCheckBox.Checked Then
                    setColumnHeader(1, "Y")
                    setColumnHeader(2, "Value")
                    setColumnHeader(3, "")
                End If
            End If


        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Time excludes the other variables, so checking it clears all four of them. It also shows the
    ''' time options panel and moves the bottom panel to 3 pixels below it. Unchecking it hides the
    ''' panel and moves the bottom panel back under the variable group.
    ''' </summary>
    Private Sub TimeCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimeCheckBox.CheckedChanged

        Try
            If TimeCheckBox.Checked Then
                TimePanel.Visible = True
                Me.BottomPanel.Top = TimePanel.Top + TimePanel.Height + 3
                XCheckBox.Checked = False
                YCheckBox.Checked = False
                ZCheckBox.Checked = False
                TempCheckBox.Checked = False

                ' The best-fit option uses one Time column. The step option uses a Time1 and Time2
                ' pair for each value, giving three columns.
                If BestFitRadio.Checked Then
                    setColumnHeader(1, "Time")
                    setColumnHeader(2, "Value")
                    setColumnHeader(3, "")
                Else
                    setColumnHeader(1, "Time1")
                    setColumnHeader(2, "Time2")

                    setColumnHeader(3, "Value")

                End If
                'periodic table controls
                PeriodicTableCheckBox.Enabled = True
            Else
                ' The periodic option applies only to time tables, so unchecking time also
                ' unchecks and disables it. This keeps Apply from sending a periodic flag for any
                ' other variable.
                TimePanel.Visible = False
                Me.BottomPanel.Top = IVGroupBox.Top + Me.IVGroupBox.Height + 3
                'periodic table controls
                PeriodicTableCheckBox.Checked = False
                PeriodicTableCheckBox.Enabled = False
            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Skipped entirely while MDI3D.Initializing is true. Checking temperature clears the other
    ''' four boxes, and clearing time also runs the time handler, which hides the time panel and
    ''' resets the bottom panel's position.
    ''' </summary>
    Private Sub TempCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TempCheckBox.CheckedChanged
        Try
            If MDI3D.Initializing Then
                Return
            End If
            If TempCheckBox.Checked Then
                XCheckBox.Checked = False
                YCheckBox.Checked = False
                ZCheckBox.Checked = False
                TimeCheckBox.Checked = False

                setColumnHeader(1, "Temp")
                setColumnHeader(2, "Value")
                setColumnHeader(3, "")
                TimePanel.Visible = False
            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Restores modify mode and the create, select and delete controls, then removes this form's
    ''' tab with RemoveTab.
    ''' </summary>
    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Try
            CreateButton.Enabled = True
            cbotable.Enabled = True
            DeleteButton.Enabled = True
            NewTable = 0
            Me.ModifyMode()
            RemoveTab(TabFrmTimeTable)

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the input, works out the variable codes, packs the grid into a text string and then
    ''' creates or modifies the table. Any thrown message is reported through PrintErr and leaves
    ''' the form as it was.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click


        Try
            Dim IV1 As Byte
            If NameTextBox.Text = "" Then Throw New Exception("Name is empty")
            ' At least one independent variable must be checked, or nothing is built.
            If XCheckBox.Checked = False And YCheckBox.Checked = False And ZCheckBox.Checked = False And TimeCheckBox.Checked = False And TempCheckBox.Checked = False Then
                Throw New Exception("No independent variable selected")
            Else


                Dim user_data As String = ""
                Dim iv2 As Byte = 0
                Dim periodic As Byte
                ' periodic is 1 for a periodic table, else 0.
                If Me.PeriodicTableCheckBox.Checked Then
                    periodic = 1
                Else
                    periodic = 0
                End If


                ' The step option changes the row shape only for time tables; it is still passed
                ' on as the table's step-function flag whatever variable is chosen.
                Dim bfStepFunction As Boolean = Me.StepRadio.Checked


                ' IV1 takes the first checked variable in the order X, Y, Z, time, temperature,
                ' and iv2 takes the second spatial one. For example, Y and Z give IV1 = Y and iv2
                ' = Z. An iv2 left at 0 marks a table with one variable.
                If XCheckBox.Checked Then
                    IV1 = GlbBC.VarTable.TableEnum.X
                    If YCheckBox.Checked Then
                        iv2 = GlbBC.VarTable.TableEnum.Y
                    ElseIf ZCheckBox.Checked Then
                        iv2 = GlbBC.VarTable.TableEnum.Z
                    End If
                ElseIf YCheckBox.Checked Then
                    IV1 = GlbBC.VarTable.TableEnum.Y
                    If ZCheckBox.Checked Then
                        iv2 = GlbBC.VarTable.TableEnum.Z
                    End If
                ElseIf ZCheckBox.Checked Then
                    IV1 = GlbBC.VarTable.TableEnum.Z
                ElseIf TimeCheckBox.Checked Then
                    IV1 = GlbBC.VarTable.TableEnum.Time
                ElseIf TempCheckBox.Checked Then
                    IV1 = GlbBC.VarTable.TableEnum.Temp

                End If
                ' Row numbers in the loops below start at 2 to match isCellBlank and getCellVal.
                ' The loops run while i < RowCount + 2, so they cover every grid row from 0 to
                ' RowCount - 1.
                Dim numcells As Integer = Me.dgvTableProps.RowCount
                Dim s1 As String = "Value missing in row "
                Dim emptys As Integer = 0

                Dim i As Integer = 2
                ' Two columns, variable and value, are read unless there is a second spatial
                ' variable or the table is a step table over time. In those two cases each row has
                ' three values.
                If iv2 = 0 And (IV1 <> GlbBC.VarTable.TableEnum.Time Or Not bfStepFunction) Then

                    Do While i < numcells + 2
                        ' A fully blank row is skipped. A row filled in only partly stops Apply
                        ' with a message that gives the row in the 2-based numbering. For example,
                        ' an empty value in the first grid row reports row 2.
                        If isCellBlank(i, 1) AndAlso isCellBlank(i, 2) Then
                            emptys = (emptys + 1)
                        Else
                            If isCellBlank(i, 1) OrElse isCellBlank(i, 2) Then
                                Throw New Exception(s1 + CStr(i))
                            End If
                            emptys = 0
                            ' Each row adds a bracketed group with its cells separated by spaces.
                            ' For example, rows (0, 5) and (10, 7) give "[0 5][10 7]".
                            user_data += "["
                            user_data = user_data + Me.getCellVal(i, 1) + " " + Me.getCellVal(i, 2)
                            user_data += "]"
                        End If

                        i = (i + 1)
                    Loop

                Else

                    ' Three-column form: X with Y or Z, Y with Z, or Time1, Time2 and value. All
                    ' three cells must be filled or all three must be blank.
                    Do While i < numcells + 2
                        If isCellBlank(i, 1) AndAlso isCellBlank(i, 2) AndAlso isCellBlank(i, 3) Then
                            emptys = (emptys + 1)
                        Else
                            If isCellBlank(i, 1) OrElse isCellBlank(i, 2) OrElse isCellBlank(i, 3) Then
                                Throw New Exception(s1 + CStr(i))
                            End If
                            emptys = 0
                            user_data += "["

                            ' For example, a step row from time 0 to 10 with value 4 adds "[0 10
                            ' 4]".
                            user_data = user_data + Me.getCellVal(i, 1) + " " + Me.getCellVal(i, 2) + " " + Me.getCellVal(i, 3)
                            user_data += "]"

                        End If

                        i = (i + 1)
                    Loop

                End If

                Dim NewTab As New GlbBC.VarTable
                ' NewTable is 1 only after CreateMode, so the name box gives the new table's name.
                ' Otherwise the table named in the combo box is changed, and the name box can
                ' rename it.
                If NewTable = 1 Then
                    NewTab.create_table(Me.NameTextBox.Text, IV1, iv2, user_data, periodic, bfStepFunction)
                    lastCreatedTable = NewTab.Name
                Else
                    If Me.cbotable.Text = "" Then
                        Throw New Exception("No Table selected to modify")
                    Else
                        NewTab.modify_table(Me.cbotable.Text, Me.NameTextBox.Text, IV1, iv2, user_data, periodic, bfStepFunction)
                        lastCreatedTable = Me.NameTextBox.Text
                    End If

                End If
                ' A successful apply always ends in modify mode, which refills the combo box so
                ' that a new or renamed table appears.
                Me.ModifyMode()

            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Loads the chosen table into the form. It returns early while the list is being refreshed,
    ''' when there are no tables, or when the selected index is past the end of the list.
    ''' </summary>
    Private Sub cbotable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbotable.SelectedIndexChanged
        Try

            If EMod.Tables.Count = 0 Then Return
            If isRefreshing Then Return
            If Me.cbotable.SelectedIndex > EMod.Tables.Count - 1 Then Return
            Dim tabind As Integer
            Dim tab As GlbBC.VarTable
            ' Finds the table by name, ignoring case, and leaves if no name matches. The check on
            ' the last index stops the loop from running past the end with no match.
            For tabind = 0 To EMod.Tables.Count - 1
                If EMod.Tables(tabind).Name.ToLower = Me.cbotable.Text.ToLower Then Exit For
                If tabind = EMod.Tables.Count - 1 Then Exit Sub
            Next

            ' Clearing every box first lets each handler reset the headers before the table's own
            ' settings go in. Checking the boxes again below runs those handlers once more, so the
            ' explicit header calls after each check decide the final headers.
            XCheckBox.Checked = False
            YCheckBox.Checked = False
            ZCheckBox.Checked = False
            TimeCheckBox.Checked = False
            TempCheckBox.Checked = False
            Me.ClearCells()

            tab = EMod.Tables(tabind)
            NameTextBox.Text = tab.Name
            ' The step and periodic options are set before the time box is checked, so the time
            ' handler picks its headers from the table's own step setting.
            If tab.StepFunction Then
                StepRadio.Checked = True
            Else
                BestFitRadio.Checked = True
            End If
            If tab.Periodic = 1 Then
                PeriodicTableCheckBox.Checked = True
            Else
                PeriodicTableCheckBox.Checked = False
            End If
            ' A table with no entries leaves the grid at one empty row and all variable boxes
            ' unchecked.
            Me.setNumRows(tab.TableProps.Count)
            If tab.TableProps.Count = 0 Then Exit Sub
            ' Column 2 defaults to Value and column 3 to blank for single-variable tables. The
            ' two-variable branches below replace both.
            setColumnHeader(2, "Value")
            setColumnHeader(3, "")
            ' Each branch fills the grid from the table entries in the same column order that
            ' Apply reads back. Two-variable and step-time tables use IV1, IV2 and Value; the rest
            ' use IV1 and Value.
            If tab.IV1 = GlbBC.VarTable.TableEnum.X Then
                setColumnHeader(1, "X")
                XCheckBox.Checked = True
                If tab.IV2 = GlbBC.VarTable.TableEnum.Y Then
                    YCheckBox.Checked = True
                    setColumnHeader(2, "Y")
                    setColumnHeader(3, "Value")
                    For j = 0 To tab.TableProps.Count - 1
                        setCell((j + 2), 1, tab.TableProps(j).IV1)
                        setCell((j + 2), 2, tab.TableProps(j).IV2)
                        setCell((j + 2), 3, tab.TableProps(j).Value)
                    Next
                ElseIf tab.IV2 = GlbBC.VarTable.TableEnum.Z Then
                    ZCheckBox.Checked = True
                    setColumnHeader(2, "Z")
                    setColumnHeader(3, "Value")
                    For j = 0 To tab.TableProps.Count - 1
                        setCell((j + 2), 1, tab.TableProps(j).IV1)
                        setCell((j + 2), 2, tab.TableProps(j).IV2)
                        setCell((j + 2), 3, tab.TableProps(j).Value)
                    Next
                Else
                    For j = 0 To tab.TableProps.Count - 1
                        setCell((j + 2), 1, tab.TableProps(j).IV1)
                        setCell((j + 2), 2, tab.TableProps(j).Value)
                    Next

                End If


            ElseIf tab.IV1 = GlbBC.VarTable.TableEnum.Y Then
                YCheckBox.Checked = True
                setColumnHeader(1, "Y")
                If tab.IV2 = CInt(GlbBC.VarTable.TableEnum.Z) Then
                    ZCheckBox.Checked = True
                    setColumnHeader(2, "Z")
                    setColumnHeader(3, "Value")
                    For j = 0 To tab.TableProps.Count - 1
                        setCell((j + 2), 1, tab.TableProps(j).IV1)
                        setCell((j + 2), 2, tab.TableProps(j).IV2)
                        setCell((j + 2), 3, tab.TableProps(j).Value)
                    Next
                Else
                    For j = 0 To tab.TableProps.Count - 1
                        setCell((j + 2), 1, tab.TableProps(j).IV1)
                        setCell((j + 2), 2, tab.TableProps(j).Value)
                    Next


                End If
            ElseIf tab.IV1 = GlbBC.VarTable.TableEnum.Z Then
                ZCheckBox.Checked = True
                setColumnHeader(1, "Z")
                For j = 0 To tab.TableProps.Count - 1
                    setCell((j + 2), 1, tab.TableProps(j).IV1)
                    setCell((j + 2), 2, tab.TableProps(j).Value)
                Next
            ElseIf tab.IV1 = GlbBC.VarTable.TableEnum.Time Then
                ' Time tables fill three columns when they are step tables, with Time1, Time2 and
                ' Value, and two columns otherwise.
                TimeCheckBox.Checked = True
                If tab.StepFunction Then
                    setColumnHeader(1, "Time1")
                    setColumnHeader(2, "Time2")
                    setColumnHeader(3, "Value")
                    For j = 0 To tab.TableProps.Count - 1
                        setCell((j + 2), 1, tab.TableProps(j).IV1)
                        setCell((j + 2), 2, tab.TableProps(j).IV2)
                        setCell((j + 2), 3, tab.TableProps(j).Value)
                    Next
                Else
                    setColumnHeader(1, "Time")
                    For j = 0 To tab.TableProps.Count - 1
                        setCell((j + 2), 1, tab.TableProps(j).IV1)
                        setCell((j + 2), 2, tab.TableProps(j).Value)
                    Next
                End If

            ElseIf tab.IV1 = GlbBC.VarTable.TableEnum.Temp Then
                TempCheckBox.Checked = True
                setColumnHeader(1, "Temp")
                For j = 0 To tab.TableProps.Count - 1
                    setCell((j + 2), 1, tab.TableProps(j).IV1)
                    setCell((j + 2), 2, tab.TableProps(j).Value)
                Next
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub



    ''' <summary>
    ''' Each time the form is shown, it enables time only for transient models and rebuilds the
    ''' combo box list. The isRefreshing flag is held during the rebuild, and the Finally block
    ''' clears it again on every path, including the early Return when there are no tables.
    ''' </summary>
    Private Sub formTimeTable_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then
                isRefreshing = True
                If EMod.ModelVars.swTransient Then
                    TimeCheckBox.Enabled = True
                Else
                    TimeCheckBox.Enabled = False
                End If
                ' The current selection is remembered before the list is cleared. If that table is
                ' still in the model it is selected again; otherwise the first table is selected.
                Dim selItem As GlbBC.VarTable = CType(Me.cbotable.SelectedItem, GlbBC.VarTable)

                Me.cbotable.Items.Clear()
                If EMod.Tables.Count = 0 Then Return
                For i = 0 To EMod.Tables.Count - 1

                    cbotable.Items.Add(EMod.Tables(i))
                Next
                If Not IsNothing(selItem) AndAlso EMod.Tables.Contains(selItem) Then

                    cbotable.SelectedItem = selItem

                Else
                    cbotable.Text = EMod.Tables(0).Name
                    cbotable.SelectedItem = EMod.Tables(0)

                End If

            End If

            Exit Sub
        Catch ex As Exception
            User.PrintErr(ex)
        Finally
            isRefreshing = False
        End Try


    End Sub

    ''' <summary>
    ''' Deletes the table whose name is in the combo box, then rebuilds the list and shows the first
    ''' remaining name. It sets only the text, not the selected item.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            Dim tab As New GlbBC.VarTable
            tab.delete_table(cbotable.Text)
            cbotable.Items.Clear()
            For i = 0 To EMod.Tables.Count - 1

                cbotable.Items.Add(EMod.Tables(i))
            Next
            If EMod.Tables.Count > 0 Then
                cbotable.Text = EMod.Tables(0).Name
            Else
                cbotable.Text = ""
            End If
            Exit Sub
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Set to 1 by CreateMode and to 0 by ModifyMode and Cancel; Apply calls create_table only when
    ''' it is 1.
    ''' </summary>
    Public NewTable As Byte = 0
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Swaps the headers between the step layout (Time1, Time2, Value) and the single Time layout.
    ''' The grid's contents are left as they are.
    ''' </summary>
    Private Sub StepRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StepRadio.CheckedChanged
        Try
            If StepRadio.Checked Then
                setColumnHeader(1, "Time1")
                setColumnHeader(2, "Time2")
                setColumnHeader(3, "Value")
            Else
                setColumnHeader(1, "Time")
                setColumnHeader(2, "Value")
                setColumnHeader(3, "")
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Pastes clipboard data into the grid through EUtil, so Apply can read tables that have been
    ''' copied in.
    ''' </summary>
    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        Try

            EUtil.pastefromclipboardtodatagridview(Me.dgvTableProps)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Gives the same paste as the Paste button, from the context menu.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        Try

            EUtil.pastefromclipboardtodatagridview(Me.dgvTableProps)

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the grid's selected cells to the clipboard in the forms library's standard grid
    ''' format.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Try
            Clipboard.SetDataObject(dgvTableProps.GetClipboardContent())

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the grid without changing the table in the model until Apply is pressed.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try

            ClearCells()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
